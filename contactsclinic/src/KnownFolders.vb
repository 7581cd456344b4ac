Public Enum KnownFolder
    RoamingAppData
End Enum

''' <summary>
''' The user's known folders.
''' </summary>
Public NotInheritable Class KnownFolders
    Public Shared Function GetPath(ByVal pFolder As KnownFolder) As String
        Select Case pFolder
            Case KnownFolder.RoamingAppData
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End Select
        Return ""
    End Function
End Class
