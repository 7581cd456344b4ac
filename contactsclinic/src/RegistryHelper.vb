Imports Microsoft.Win32

Public Enum RegistryEnum
    swipemail
End Enum

''' <summary>
''' Registry places the add-in reads and writes.
''' </summary>
Public NotInheritable Class RegistryHelper
    Private Const IE_KEY As String = "Software\Microsoft\Internet Explorer"

    ''' <summary>
    ''' swipemail is the browser's context-menu key, under HKEY_CURRENT_USER.
    ''' </summary>
    Public Shared Function GetRegistryKey(ByVal pKey As RegistryEnum) As String
        Select Case pKey
            Case RegistryEnum.swipemail
                Return IE_KEY & "\MenuExt"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Reads the installed browser's major version into IE_VERSION (0 when there is none) and asks
    ''' the WebBrowser control of this process to use that version's document mode.
    ''' </summary>
    Public Shared Sub WebBrowserVersionEmulation()
        Try
            Dim version As String = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\" & IE_KEY, "svcVersion", ""))
            If version = "" Then version = CStr(Registry.GetValue("HKEY_LOCAL_MACHINE\" & IE_KEY, "Version", ""))
            IE_VERSION = CShort(Val(version))
            If IE_VERSION = 0 Then Exit Sub
            Dim exeName As String = IO.Path.GetFileName(System.Diagnostics.Process.GetCurrentProcess().MainModule.FileName)
            Registry.SetValue("HKEY_CURRENT_USER\" & IE_KEY & "\Main\FeatureControl\FEATURE_BROWSER_EMULATION", exeName, IE_VERSION * 1000, RegistryValueKind.DWord)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
End Class
