' Stand-in for the Office command bars (Microsoft.Office.Core), which exist only inside Office.
' It keeps the bars, popups and buttons an add-in adds as plain objects; the host example draws
' them as a toolbar and a menu and calls Execute when one is clicked, which raises Click.
Namespace Microsoft.Office.Core

    Public Enum MsoControlType
        msoControlButton = 1
        msoControlPopup = 10
    End Enum

    Public Enum MsoBarPosition
        msoBarLeft = 0
        msoBarTop = 1
        msoBarRight = 2
        msoBarBottom = 3
        msoBarFloating = 4
        msoBarPopup = 5
        msoBarMenuBar = 6
    End Enum

    Public Enum MsoButtonStyle
        msoButtonAutomatic = 0
        msoButtonIcon = 1
        msoButtonCaption = 2
        msoButtonIconAndCaption = 3
    End Enum

    Public Delegate Sub _CommandBarButtonEvents_ClickEventHandler(ByVal Ctrl As CommandBarButton, ByRef CancelDefault As Boolean)

    Public Class CommandBars
        Implements IEnumerable
        Private ReadOnly mBars As New List(Of CommandBar)
        Private mMenuBar As CommandBar

        Public Function Add(Optional ByVal Name As Object = Nothing, Optional ByVal Position As Object = Nothing, Optional ByVal MenuBar As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBar
            Dim bar As New CommandBar(Me)
            bar.Name = If(Name Is Nothing, "Custom " & (mBars.Count + 1), CStr(Name))
            If Position IsNot Nothing Then bar.Position = CType(CInt(Position), MsoBarPosition)
            mBars.Add(bar)
            Return bar
        End Function

        ''' <summary>The bar by 1-based index or by name; Nothing when no bar has that name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As CommandBar
            Get
                If TypeOf Index Is String Then Return mBars.FirstOrDefault(Function(b) String.Equals(b.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return mBars(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mBars.Count
            End Get
        End Property

        Public ReadOnly Property ActiveMenuBar As CommandBar
            Get
                If mMenuBar Is Nothing Then
                    mMenuBar = New CommandBar(Me) With {.Name = "Menu Bar", .Position = MsoBarPosition.msoBarMenuBar}
                End If
                Return mMenuBar
            End Get
        End Property

        Friend Sub Remove(ByVal bar As CommandBar)
            mBars.Remove(bar)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mBars.ToList().GetEnumerator()
        End Function
    End Class

    Public Class CommandBar
        Private ReadOnly mOwner As CommandBars
        Public Property Name As String
        Public Property Position As MsoBarPosition = MsoBarPosition.msoBarTop
        Public Property Top As Integer
        Public Property Left As Integer
        Public Property RowIndex As Integer
        Public Property Visible As Boolean
        Public Property Enabled As Boolean = True
        Public ReadOnly Property Controls As New CommandBarControls

        Friend Sub New(ByVal owner As CommandBars)
            mOwner = owner
        End Sub

        Public Sub Delete()
            mOwner.Remove(Me)
        End Sub
    End Class

    Public Class CommandBarControls
        Implements IEnumerable
        Private ReadOnly mControls As New List(Of CommandBarControl)

        Public Function Add(Optional ByVal Type As Object = Nothing, Optional ByVal Id As Object = Nothing, Optional ByVal Parameter As Object = Nothing, Optional ByVal Before As Object = Nothing, Optional ByVal Temporary As Object = Nothing) As CommandBarControl
            Dim ctl As CommandBarControl
            If Type IsNot Nothing AndAlso CInt(Type) = MsoControlType.msoControlPopup Then
                ctl = New CommandBarPopup
            Else
                ctl = New CommandBarButton
            End If
            ctl.Parent = Me
            If Before Is Nothing Then
                mControls.Add(ctl)
            Else
                mControls.Insert(Math.Min(Math.Max(CInt(Before) - 1, 0), mControls.Count), ctl)
            End If
            Return ctl
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Object) As CommandBarControl
            Get
                If TypeOf Index Is String Then Return mControls.FirstOrDefault(Function(c) String.Equals(c.Caption, CStr(Index), StringComparison.OrdinalIgnoreCase))
                Return mControls(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mControls.Count
            End Get
        End Property

        Friend Sub Remove(ByVal ctl As CommandBarControl)
            mControls.Remove(ctl)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mControls.ToList().GetEnumerator()
        End Function
    End Class

    Public Class CommandBarControl
        Friend Parent As CommandBarControls
        Public Property Caption As String = ""
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property Width As Integer = 100
        Public Property Tag As String = ""
        Public Property TooltipText As String = ""
        Public Property BeginGroup As Boolean
        Public Property Parameter As String = ""

        Public Sub Delete()
            If Parent IsNot Nothing Then Parent.Remove(Me)
        End Sub
    End Class

    Public Class CommandBarButton
        Inherits CommandBarControl
        Public Property Style As MsoButtonStyle
        Public Property FaceId As Integer
        Public Property Picture As Object
        Public Event Click As _CommandBarButtonEvents_ClickEventHandler

        ''' <summary>What the host does when a person clicks the button.</summary>
        Public Sub Execute()
            If Not Enabled Then Exit Sub
            Dim cancel As Boolean = False
            RaiseEvent Click(Me, cancel)
        End Sub
    End Class

    Public Class CommandBarPopup
        Inherits CommandBarControl
        Public ReadOnly Property Controls As New CommandBarControls
    End Class

End Namespace
