' A Yes/No confirmation dialog that leaves the answer in lblYes.Tag ("1" for Yes, empty for No)
' and rewrites the SmartMix option every time it closes.
Option Compare Text

Public Class Confirm

    Private Sub Confirm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub lblNo_Click(sender As Object, e As EventArgs) Handles lblNo.Click
        lblYes.Tag = ""
        Close()
    End Sub

    Private Sub lblYes_Click(sender As Object, e As EventArgs) Handles lblYes.Click
        lblYes.Tag = "1"
        Close()
    End Sub

    Private Sub Confirm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim ret As Integer = 0

        Try
            ' SmartMix becomes "0" only when the box is ticked and it was "1"; every other close,
            ' including via the window frame, stores "1".
            If (chkDontShow.Checked AndAlso ConfigOpt.GetOption("SmartMix", "0") = "1") Then
                ConfigOpt.SetOption("SmartMix", "0")
                ConfigOpt.Store()
            Else
                ConfigOpt.SetOption("SmartMix", "1")
                ConfigOpt.Store()
            End If
        Catch ex As Exception
            ' Errors are logged, not rethrown, so closing still proceeds.
            Log.LogData(ex)
        End Try
    End Sub
End Class
