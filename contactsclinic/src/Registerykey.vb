' Holds the names under which the program's settings are stored in the registry, plus the Win32
' handles for the two registry roots it uses. RegistryKeyword gives each setting one shared
' string, so code that reads a setting and code that writes it use the same spelling. RegHive
' supplies the root handles as pointer-sized unsigned values. Both classes get their values when
' the type is first initialized and keep no other state.
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Security.Cryptography

''' <summary>
''' Every member is a Shared property with a setter, so assigning one changes the name for all code
''' in the process; nothing here is saved.
''' </summary>
Friend NotInheritable Class RegistryKeyword
    Public Shared Property PrefCombo As String = "PREFCOMBO"
    Public Shared Property FromName As String = "FROMNAME"
    Public Shared Property FromMail As String = "FROMMAIL"
    Public Shared Property ReplyMail As String = "REPLYMAIL"
    Public Shared Property SMTPServer As String = "SMTPSERVER"
    Public Shared Property SMTPPort As String = "SMTPPORT"

    Public Shared Property SwipeSave As String = "SWIPESAVE"
    Public Shared Property SwipeUpdate As String = "SWIPEUPDATE"
    Public Shared Property ChkAth As String = "CHKATH"
    Public Shared Property Interval As String = "INTERVAL"
    Public Shared Property User As String = "USER"
    Public Shared Property Pwd As String = "PWD"
    Public Shared Property DefaultKey As String = ""
    Public Shared Property SavePassword As String = "SAVEPASSWORD"
    Public Shared Property contexts As String = "CONTEXTS"
    Public Shared Property FontName As String = "FONTNAME"
    Public Shared Property FontSize As String = "FONTSIZE"

    Public Shared Property Started As String = "STARTED"
    Public Shared Property SmartMix As String = "SMARTFIX"
    ''' <summary>
    ''' Windows matches registry value names without regard to case, so this mixed-case name finds
    ''' the same value as its upper-case spelling.
    ''' </summary>
    Public Shared Property Flash As String = "Flash"
    ''' <summary>
    ''' Takes its value from ModCommon.PRODUCT_NAME when this class is initialized, so the product
    ''' name also serves as a key name.
    ''' </summary>
    Public Shared Property CONTACTSCLINIC As String = ModCommon.PRODUCT_NAME
    Public Shared Property RefreshDuration As String = "REFRESHDURATION"
    Public Shared Property AutoRefresh As String = "AUTOREFRESH"
    Public Shared Property ToolbarButtons As String = "TOOLBARBUTTONS"
    Public Shared Property ToolbarVisible As String = "TOOLBARVISIBLE"
    Public Shared Property ToolbarLeft As String = "TOOLBARLEFT"
    Public Shared Property ToolbarRow As String = "TOOLBARROW"
    Public Shared Property ToolbarPosition As String = "TOOLBARPOSITION"
    Public Shared Property ToolbarTop As String = "TOOLBARTOP"
    Public Shared Property Fawoms As String = "FAWOMS"
    Public Shared Property D As String = "D"
    Public Shared Property C As String = "C"
    Public Shared Property B As String = "B"
    Public Shared Property A As String = "A"
    Public Shared Property BouncedFolder As String = "BOUNCEDFOLDER"
    Public Shared Property MaxCount As String = "MAXCOUNT"
    Public Shared Property PreviousDate As String = "PREVIOUSDATE"
    Public Shared Property Subject As String = "SUBJECT"
    Public Shared Property DirPath As String = "DIRPATH"
    Public Shared Property ImportFile As String = "IMPORTFILE"
    Public Shared Property ImportFolder As String = "IMPORTFOLDER"
    Public Shared Property PrevUpdate As String = "PREVUPDATE"
    Public Shared Property HeaderFile As String = "HEADERFILE"
    Public Shared Property FooterFile As String = "FOOTERFILE"
    Public Shared Property Chkauto As String = "CHKAUTO"

    Public Shared Property pSubkey As String = "PSUBKEY"
    Public Shared Property MoveEmails As String = "MOVEEMAILS"

    Public Shared Property MoveContacts As String = "MOVECONTACTS"

    Public Shared Property UnresolvedContact As String = " UNRESOLVEDCONTACT"

    Public Shared Property UpType As String = "UPTYPE"
    Public Shared Property AddIEMenu As String = "ADDIEMENU"
    Public Shared Property IEmenu As String = "IEMENU"
    ''' <summary>
    ''' These are full paths that begin with a root-key name, the form Registry.GetValue and
    ''' Registry.SetValue accept, not paths relative to an already opened key.
    ''' </summary>
    Public Shared Property CurrentuserSoftware As String = "HKEY_CURRENT_USER\Software\Microsoft"
    Public Shared Property LocalMachineSoftware As String = "HKEY_LOCAL_MACHINE\Software\Microsoft"

End Class
Friend NotInheritable Class RegHive
    ''' <summary>
    ''' 0x80000002 and 0x80000001 are the Win32 predefined handles for HKEY_LOCAL_MACHINE and
    ''' HKEY_CURRENT_USER. The literals exceed Integer range, so they are converted to UInteger
    ''' before being wrapped in UIntPtr.
    ''' </summary>
    Public Shared HKEY_LOCAL_MACHINE As UIntPtr = New UIntPtr(CType(2147483650, UInteger))
    Public Shared HKEY_CURRENT_USER As UIntPtr = New UIntPtr(CType(2147483649, UInteger))
    ' Make the constructor private: no creating this class
    Private Sub New()
    End Sub
End Class
