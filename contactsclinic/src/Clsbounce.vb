''' <summary>
''' The bounce count of one address, kept in gbouncecount under that address.
''' </summary>
Public Class Clsbounce
    Public address As String
    Public value As Integer

    Public Sub Init(ByVal pAddress As String, ByVal pCount As Integer)
        address = pAddress
        value = pCount
    End Sub
End Class
