''' <summary>
''' Sends the mouse wheel to the attached grid under the pointer, whichever control has the focus.
''' </summary>
Public NotInheritable Class MouseWheelRedirector
    Implements IMessageFilter
    Private Const WM_MOUSEWHEEL As Integer = &H20A
    Private Shared mInstance As MouseWheelRedirector
    Private Shared ReadOnly mGrids As New List(Of DataGridView)

    Public Shared Sub Attach(ByVal pGrid As DataGridView)
        If mInstance Is Nothing Then
            mInstance = New MouseWheelRedirector
            Application.AddMessageFilter(mInstance)
        End If
        If Not mGrids.Contains(pGrid) Then
            mGrids.Add(pGrid)
            AddHandler pGrid.Disposed, Sub() mGrids.Remove(pGrid)
        End If
    End Sub

    Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg <> WM_MOUSEWHEEL Then Return False
        For Each grid As DataGridView In mGrids
            If grid.Visible AndAlso grid.RowCount > 0 AndAlso grid.RectangleToScreen(grid.ClientRectangle).Contains(Control.MousePosition) Then
                If grid.Focused Then Return False
                Dim delta As Integer = CShort((m.WParam.ToInt64() >> 16) And &HFFFF)
                Dim first As Integer = Math.Max(grid.FirstDisplayedScrollingRowIndex, 0) - Math.Sign(delta) * SystemInformation.MouseWheelScrollLines
                grid.FirstDisplayedScrollingRowIndex = Math.Min(Math.Max(first, 0), grid.RowCount - 1)
                Return True
            End If
        Next
        Return False
    End Function
End Class
