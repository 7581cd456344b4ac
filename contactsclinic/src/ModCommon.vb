' Shared state and helpers for an Outlook add-in that works on contacts. Session objects, form
' references, usage counters and SMTP settings are public module fields that the rest of the
' program reads and writes. The helpers read and write text files and clean up their line breaks,
' pull e-mail-like tokens into a pipe-delimited string and flatten tree views. They also turn
' dates into a compact day-count-plus-time code, read and write registry values under HKLM
' Software\Microsoft, and keep per-feature trial counters through ConfigOpt. In this module
' FILE_PATH and InvalidFolders are assigned only in SetContactsClinicFolderPath, so code using
' them depends on that call running first. Most helpers catch exceptions, log them through
' Log.LogData and then return the result type's default value.
Option Compare Text
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports Microsoft.Office.Core
Imports System.IO
Imports System.Windows.Forms
Public Module ModCommon
  Public mItemEntryId As String

  ''' <summary>
  ''' Members take the implicit values 0, 1 and 2 in declaration order, so reordering them changes
  ''' any number stored or compared elsewhere.
  ''' </summary>
  Enum enuItemType
    olMailItem
    All
    olContactItem
  End Enum

  ''' <summary>
  ''' The 30 members are numbered 0–29 in the same order as the names LoadDefaultFields joins into
  ''' gFields. Index i of gFields split on DELIMETER therefore names ContactFields value i, for
  ''' example 15 for HomeAddress and "Home-Address".
  ''' </summary>
  Enum ContactFields
    FirstName
    MiddleName
    LastName
    CompanyName
    BusinessAddress
    BusinessCity
    BusinessZip
    BusinessState
    BusinessCountry
    BusinessPhone
    BusinessFax
    EmailAddress1
    EmailAddress2
    Mobile
    WebPage
    HomeAddress
    HomeCity
    HomeState
    HomeZip
    HomeCountry
    HomePhone
    HomeFax
    JobTitle
    OtherAddress
    OtherCity
    OtherZip
    OtherState
    OtherCountry
    OtherPhone
    OtherFax
  End Enum

  ''' <summary>
  ''' These are special insert-after handles for SetWindowPos. MakeWindowTop passes HWND_TOPMOST.
  ''' </summary>
  Public ReadOnly HWND_TOP As New IntPtr(0)
  Private ReadOnly HWND_TOPMOST As New IntPtr(-1)
  Private ReadOnly HWND_NOTOPMOST As New IntPtr(-2)
  Public FILE_PATH As String

  Public olApp As Outlook.Application

  Public olNs As Outlook.NameSpace
  Public olSapp As Outlook.Application

  Public OlExp As Outlook.Explorer

  Public OlClinicStatus As CommandBarButton
  Public GREGEXP As Regex


  Public gSubject As String

  Public gFields As String
  Public GUPDATE As String
  Public Fields As String

  Public GBOLTRL As Boolean
  Public GBOLEXPIRED As Boolean
  Public MBOLFIRST As Boolean
  Public GUSER As String
  Public GINTDAYS As String

  Public GTIMER As Boolean
  Public GSTRCONTS As String
  Public GSTRIECONTS As String
  Public captionStr As String
  Public Selindex As Integer

  Public keySetting As String


  Public GBOLFROMIE As Boolean
  Public SwipeCount As Integer
  Public ProContCount As Integer
  Public ProUndelCount As Integer
  Public ImpEmailCount As Integer
  Public OlAssCount As Integer

  Public IE_VERSION As Short

  Public frmcontacts As Contacts
  Public frmemailid As Emailid

  ''' <summary>
  ''' This is the cap CheckExpiryCount compares each counter against. A counter stays allowed
  ''' through 15 and reports expiry once it reaches 16.
  ''' </summary>
  Public Const ValidCount As Integer = 15
  Public Const Website As String = "http://www.productsite.example/contactsclinic"
  Public Const RExp As String = "\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"
  ''' <summary>
  ''' In tags whose low 16 bits are &amp;H001E, that part equals PT_STRING8 (30), the property's
  ''' value type. The high 16 bits identify the property.
  ''' </summary>
  Public Const PR_FULLNAME As Integer = &H3001001E
  Public Const PR_COMPANYNAME As Integer = &H3A16001E
  Public Const PR_ENTRYID As Integer = &HFFF0102
  Public Const PR_CUSTOMFLD1 As String = "Updated"

  Public Const PR_FIRSTNAME As Integer = &H3A06001E
  Public Const PR_MIDDLENAME As Integer = &H3A44001F
  Public Const PR_LASTNAME As Integer = &H3A11001E
  Public Const PR_MOBILE_TELEPHONE_NUMBER As Integer = &H3A1C001E
  Public Const PR_BUSINESS_TELEPHONE_NUMBER As Integer = &H3A08001E
  Public Const PR_BUSINESS_FAX_NUMBER As Integer = &H3A24001E
  Public Const PR_HOME_ADDRESS_STREET As Integer = &H3A5D001E
  Public Const PR_HOME_ADDRESS_CITY As Integer = &H3A59001E
  Public Const PR_HOME_ADDRESS_POSTALCODE As Integer = &H3A5B001E
  Public Const PR_HOME_ADDRESS_STATE As Integer = &H3A5C001E
  Public Const PR_HOME_ADDRESS_COUNTRY As Integer = &H3A5A001E
  Public Const PR_BUSINESS_HOME_PAGE As Integer = &H3A51001E
  Public Const PR_HOME_TELEPHONE_NUMBER As Integer = &H3A09001E
  Public Const PR_HOME_FAX_NUMBER As Integer = &H3A25001E
  Public Const PR_JOB_TITLE As Integer = &H3A17001E


  Public Const PT_STRING8 As Integer = 30
  Public Const PT_MV_FLAG As Integer = &H101E
  Public Const PT_SYSTIME As Integer = 7
  Public Const PT_MV_STRING8 As Integer = &H101E

  Public dFile As Long
  ''' <summary>
  ''' This holds 31 slots (0–30), so every ContactFields value from 0 to 29 has an entry.
  ''' </summary>
  Public Source(30) As String
  Public frmswipemail As SwipeProcess
  ''' <summary>
  ''' The collection is rebuilt in SetContactsClinicFolderPath with each name used as its own key,
  ''' so callers can look a folder up by name.
  ''' </summary>
  Public InvalidFolders As Collection

  ''' <summary>
  ''' This separates the names in gFields and the tokens returned by RegExMatchAll.
  ''' </summary>
  Public DELIMETER As Char = "|"

  Public PRODUCT_NAME As String = "ContactsClinic"


  Private Declare Function SetFocus Lib "user32.dll" (ByVal hwnd As Integer) As Integer

  Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Long

  Const SWP_NOMOVE As Integer = &H2
  Const SWP_NOSIZE As Integer = &H1
  Const SWP_NOACTIVATE As Integer = &H10
  Const SWP_SHOWWINDOW As Integer = &H40
  Const SWP_NOOWNERZORDER As Integer = &H20
  ''' <summary>
  ''' SWP_NOSIZE Or SWP_NOMOVE gives &amp;H3, so SetWindowPos ignores the x, y, cx and cy arguments
  ''' and changes only the z-order.
  ''' </summary>
  Const FLAGS As Integer = SWP_NOSIZE Or SWP_NOMOVE
  Const FLAGS1 As Integer = SWP_NOMOVE And SWP_NOSIZE

  ''' <summary>
  ''' A missing file gives an empty string. If reading throws, the error is logged and the function
  ''' returns Nothing.
  ''' </summary>
  Function GetFileData(ByVal path As String) As String
    Try
      Dim sText As String = ""
      If File.Exists(path) Then
        Dim sr As New StreamReader(path)
        sText = sr.ReadToEnd()
        sr.Close()
      End If
      GetFileData = sText.ToString
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' The UTF-16 bytes of the input are decoded again as ASCII, so each character turns into two.
  ''' For example "A" (bytes 65, 0) becomes "A" followed by a NUL character, and any byte above 127
  ''' decodes as "?".
  ''' </summary>
  Function EncodeText(ByVal st As String) As String
    Try
      Dim b As Byte()
      b = Text.UnicodeEncoding.Unicode.GetBytes(st)
      EncodeText = Text.UnicodeEncoding.ASCII.GetString(b)
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  Function RegExMatchAll(ByVal expression As String, ByVal Text As String) As String
    Dim strValue As String = ""
    Try

      For Each IC As Match In Regex.Matches(Text, expression, RegexOptions.IgnoreCase)
        If Not Trim(IC.Value) = "" Then strValue = IC.Value & DELIMETER & strValue
      Next
      RegExMatchAll = Trim(strValue)
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  Function GetVersionMinorNumber() As Integer
    Try
      GetVersionMinorNumber = Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' FLAGS keeps the window's current size and position, so the only effect is lifting it above all
  ''' non-topmost windows.
  ''' </summary>
  Sub MakeWindowTop(hwnd As Long)
    SetWindowPos(hwnd, HWND_TOPMOST, 0, 0, 0, 0, FLAGS)
  End Sub

  ''' <summary>
  ''' GetAllNodes clears and refills this single shared instance on every call. A collection
  ''' returned earlier changes when GetAllNodes runs again.
  ''' </summary>
  Public allnodes As New Collection
  ''' <summary>
  ''' This walks the tree depth-first, adding each child before that child's own descendants.
  ''' </summary>
  Private Sub GetAllChildNode(ByVal Parent As TreeNode)
    Try
      For Each child As TreeNode In Parent.Nodes
        allnodes.Add(child)
        If child.Nodes.Count > 0 Then
          GetAllChildNode(child)
        End If
      Next
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Sub

  ''' <summary>
  ''' The result is a pre-order list of every node. For example root A with children B (which has
  ''' child C) and D gives A, B, C, D at 1-based positions 1–4.
  ''' </summary>
  Function GetAllNodes(trv As TreeView) As Collection
    Try
      allnodes.Clear()
      Dim parent As TreeNode
      For i As Integer = 0 To trv.Nodes.Count - 1
        parent = trv.Nodes(i)
        allnodes.Add(parent)
        If parent.Nodes.Count > 0 Then
          GetAllChildNode(parent)
        End If
      Next
      GetAllNodes = allnodes
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  Function ValidateEmail(strCheck As String) As Boolean
    Try
      Dim email As New System.Net.Mail.MailAddress(strCheck)
    Catch ex As Exception
      Return False
    End Try
    Return True
  End Function

  ''' <summary>
  ''' Overwrites any existing file, and WriteLine adds a trailing CrLf.
  ''' </summary>
  Sub WriteFileData(ByVal path As String, ByVal textm As String)
    Try
      ' StreamWriter(path) writes UTF-8 and truncates any existing file.
      Dim objWriter As New System.IO.StreamWriter(path)
      objWriter.NewLine = vbCrLf
      objWriter.WriteLine(textm)
      objWriter.Close()
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Sub

  ''' <summary>
  ''' This collapses repeated blank lines, drops a leading and a trailing CrLf, then trims and
  ''' appends exactly one CrLf. VB Trim removes only spaces, which is why the CrLf edges are checked
  ''' separately. For example "a␤␤␤b␤␤" becomes "a␤␤b␤", then "a␤b␤", then "a␤b", and finally
  ''' "a␤b␤". A missing or empty file returns Nothing.
  ''' </summary>
  Function LoadCacheIE(pFilename As String) As String
    Try
      Dim sFolderdata As String = ""
      sFolderdata = GetFileData(pFilename)
      If sFolderdata <> "" Then
        ' Replace works on pairs from left to right, so a run of three or more CrLfs needs more
        ' than one pass to shrink to one.
        Do While InStr(sFolderdata, vbCrLf & vbCrLf) > 0
          sFolderdata = Replace(sFolderdata, vbCrLf & vbCrLf, vbCrLf)
        Loop
        If Mid(Trim(sFolderdata), 1, 2) = vbCrLf Then sFolderdata = Mid(sFolderdata, 3)
        If Right(Trim(sFolderdata), 2) = vbCrLf Then sFolderdata = Left(Trim(sFolderdata), Len(sFolderdata) - 2)
        If sFolderdata <> "" Then
          sFolderdata = Trim(sFolderdata) & vbCrLf

          Return sFolderdata
        End If
      End If
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' This resets gFields to the full 30-name list in ContactFields order and sets the default
  ''' subject text.
  ''' </summary>
  Sub LoadDefaultFields()
    Try
      gFields = "FirstName" & DELIMETER & "MiddleName" & DELIMETER & "LastName" & DELIMETER & "CompanyName" & DELIMETER & "Business-Address" & DELIMETER & "Business-City" & DELIMETER & "Business-Zip" & DELIMETER & "Business-State" & DELIMETER & "Business-Country" & DELIMETER & "Business-Phone" & DELIMETER & "Business-Fax" & DELIMETER & "EmailAddress1" & DELIMETER & "EmailAddress2" & DELIMETER & "Mobile" & DELIMETER & "WebPage" & DELIMETER & "Home-Address" & DELIMETER & "Home-City" & DELIMETER & "Home-State" & DELIMETER & "Home-Zip" & DELIMETER & "Home-Country" & DELIMETER & "Home-Phone" & DELIMETER & "Home-Fax" & DELIMETER & "Job-Title" & DELIMETER & "Other-Address" & DELIMETER & "Other-City" & DELIMETER & "Other-Zip" & DELIMETER & "Other-State" & DELIMETER & "Other-Country" & DELIMETER & "Other-Phone" & DELIMETER & "Other-Fax"
      gSubject = "Contacts Auto-Update Form"
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Sub

  ''' <summary>
  ''' This returns the current user's roaming AppData folder.
  ''' </summary>
  Function GetCommonPath() As String
    GetCommonPath = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
  End Function

  Function GetVersionMajorNumber() As Integer
    Try
      GetVersionMajorNumber = Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  Function GetVersionRevisionNumber() As Integer
    Try
      GetVersionRevisionNumber = Reflection.Assembly.GetExecutingAssembly().GetName().Version.Revision
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' The in-memory counter goes up before the check, so the 16th call returns True and skips
  ''' storing. The stored value therefore stays at 15, while later calls keep returning True.
  ''' Allowed calls persist the count under option "A"–"D" using Str, which adds a leading space
  ''' (Str(3) is " 3"). An unknown pType, or an exception, returns False.
  ''' </summary>
  Function CheckExpiryCount(pType As String) As Boolean
    Try
      Select Case pType
        Case "Swipe"
          SwipeCount = SwipeCount + 1
          If SwipeCount > ValidCount Then Return True
          ConfigOpt.SetOption("A", Str(SwipeCount))
          ConfigOpt.Store()
        Case "Process Updates"
          ProContCount = ProContCount + 1
          If ProContCount > ValidCount Then Return True
          ConfigOpt.SetOption("B", Str(ProContCount))
          ConfigOpt.Store()
        Case "Process Undelivered"
          ProUndelCount = ProUndelCount + 1
          If ProUndelCount > ValidCount Then Return True
          ConfigOpt.SetOption("C", Str(ProUndelCount))
          ConfigOpt.Store()
        Case "Import"
          ImpEmailCount = ImpEmailCount + 1
          If ImpEmailCount > ValidCount Then Return True
          ConfigOpt.SetOption("D", Str(ImpEmailCount))
          ConfigOpt.Store()
      End Select
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' The assembly's CodeBase URI is converted to a local file path, and its directory is returned.
  ''' </summary>
  Function GetApplicationPath() As String
    Try
      GetApplicationPath = IO.Path.GetDirectoryName(New Uri(Reflection.
                         Assembly.GetExecutingAssembly().GetName().CodeBase).LocalPath)
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' This reads the value named pMode from HKLM\Software\Microsoft\&lt;pMode&gt;, the same key and
  ''' value SaveMySetting writes. A missing key or value returns "" with bolDontAllow False.
  ''' bolDontAllow becomes True only when an exception occurs, such as a denied read.
  ''' </summary>
  Function GetMySetting(pMode As String, ByRef bolDontAllow As Boolean) As String
    Dim rgKey As Microsoft.Win32.RegistryKey
    rgKey = Microsoft.Win32.Registry.LocalMachine
    Try
      rgKey = rgKey.OpenSubKey("Software\Microsoft\" & pMode)
      bolDontAllow = False
      If Not rgKey Is Nothing Then
        Dim rgValue = rgKey.GetValue(pMode)
        If rgValue Is Nothing = False Then 'If the key is not empty
          rgKey.Close()
          Return rgValue.ToString
        Else
          rgKey.Close()
          Return ""
        End If
      Else
        If Not rgKey Is Nothing Then rgKey.Close()
        Return ""
      End If
    Catch ex As Exception
      rgKey.Close()
      bolDontAllow = True
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' A random-named file is created with a 1-byte buffer and DeleteOnClose, so it disappears when
  ''' the Using block ends. Any failure returns False unless throwIfFails asks for the exception to
  ''' be rethrown.
  ''' </summary>
  Function IsDirectoryWritable(dirPath As String, Optional throwIfFails As Boolean = False) As Boolean
    Try
      Using fs As FileStream = File.Create(Path.Combine(dirPath, Path.GetRandomFileName()), 1, FileOptions.DeleteOnClose)
      End Using
      Return True
    Catch
      If throwIfFails Then Throw
      Return False
    End Try
  End Function
  ''' <summary>
  ''' InvalidFolders is replaced with a new collection before adding, because adding a key twice to
  ''' the same Collection throws. The steps run in order, so an exception in one skips the folder
  ''' creation and the browser-emulation call that follow it.
  ''' </summary>
  Sub SetContactsClinicFolderPath()
    Dim path As String
    Try
      InvalidFolders = New Collection
      InvalidFolders.Add("gal contacts", "gal contacts")
      InvalidFolders.Add("companies", "companies")
      InvalidFolders.Add("peoplecentricconversation buddies", "peoplecentricconversation buddies")
      InvalidFolders.Add("organizational contacts", "organizational contacts")

      ' The data folder is RoamingAppData joined with PRODUCT_NAME. It is created if it is absent.
      path = KnownFolders.GetPath(KnownFolder.RoamingAppData)
      FILE_PATH = System.IO.Path.Combine(path, PRODUCT_NAME)
      CreateDir(FILE_PATH)
      Call RegistryHelper.WebBrowserVersionEmulation()
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Sub
  ''' <summary>
  ''' CreateDirectory also creates any missing parent folders. Exceptions here are caught without
  ''' being logged.
  ''' </summary>
  Sub CreateDir(path As String)
    Try
      If Not System.IO.Directory.Exists(path) Then
        System.IO.Directory.CreateDirectory(path)
      End If
    Catch ex As Exception
    End Try
  End Sub
  ''' <summary>
  ''' Shrinking Width by one and restoring it leaves the size unchanged but makes the command bar
  ''' lay out the button again with its new caption. If OlClinicStatus is Nothing, the resulting
  ''' exception is logged.
  ''' </summary>
  Sub SetCaptionString(str As String)
    Try
      OlClinicStatus.Caption = str
      OlClinicStatus.Width = OlClinicStatus.Width - 1
      OlClinicStatus.Width = OlClinicStatus.Width + 1
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Sub

  Function ConvertDate(dt As String) As Date
    'convert the date string to a Date format
    Try
      ' With a Nothing provider the current culture is used, and the "/" in the pattern stands for
      ' that culture's date separator. A failed parse is logged and returns the default Date.
      Dim dtx As Date = Date.ParseExact(dt, "dd/MM/yyyy", Nothing)
      ConvertDate = dtx
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' The code is the day count from 31/12/2001, then "Z", then the time as HHmmss. For example 2
  ''' Jan 2002 14:05:09 gives "2Z140509". Dates before the base give a negative count such as
  ''' "-1Z…". Decode reverses this format.
  ''' </summary>
  Function Encode(pDate As Date) As String
    Try
      Dim dtiNum As Integer = DateDiff("d", ConvertDate("31/12/2001"), pDate)
      Dim sVal As String = CStr(dtiNum) & "Z" & Format(pDate, "HH") & Format(pDate, "mm") & Format(pDate, "ss")
      Encode = sVal
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' The help file must sit beside the assembly. Process.Start opens it with the shell's handler
  ''' for .chm files.
  ''' </summary>
  Sub AssignHelpFile()
    Try
      Dim strAppPath As String
      strAppPath = contactsclinic.GetApplicationPath
      Dim strHelpPath As String
      strHelpPath = strAppPath & "\ContactsClinicHelp.chm"
      System.Diagnostics.Process.Start(strHelpPath)
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Sub
  ''' <summary>
  ''' The digits before "Z" are the day offset, and the next six characters are read as hh, mm and
  ''' ss. For example "2Z140509" gives 2 Jan 2002 14:05:09. Input without "Z" makes Left receive
  ''' length -1, which throws. That error is logged and the default Date is returned.
  ''' </summary>
  Function Decode(pCode As String) As Date
    Try
      Dim iDiff As Integer = Val(Left(pCode, InStr(1, pCode, "Z") - 1))
      Dim sTime As String = Mid(pCode, InStr(1, pCode, "Z") + 1, 2) & ":"
      sTime = sTime & Mid(pCode, InStr(1, pCode, "Z") + 3, 2) & ":"
      sTime = sTime & Mid(pCode, InStr(1, pCode, "Z") + 5, 2)
      Dim dt As Date = ConvertDate("31/12/2001").AddDays(iDiff)
      Dim ts As TimeSpan = TimeSpan.Parse(sTime)
      dt = dt.Add(ts)
      Decode = dt
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Function

  ''' <summary>
  ''' This writes pStrVal to the value named pMode under HKLM\Software\Microsoft\&lt;pMode&gt;,
  ''' creating the subkey when it is absent. Writing to HKLM needs elevated rights, and a failure is
  ''' logged. Finally closes both keys whichever branch ran.
  ''' </summary>
  Sub SaveMySetting(pMode As String, pStrVal As String)
    Dim rgKey As Microsoft.Win32.RegistryKey = Nothing
    Dim rgNewKey As Microsoft.Win32.RegistryKey = Nothing
    Try
      rgKey = Microsoft.Win32.Registry.LocalMachine
      ' use the openSubKey to find the entry...pass writable param as true
      ' or use rgKey.CreateSubKey(...) to write the new entry
      rgKey = rgKey.OpenSubKey("Software\Microsoft", True)
      rgNewKey = rgKey.OpenSubKey(pMode, True)
      If rgNewKey Is Nothing Then
        ' does not exist so create it
        rgNewKey = rgKey.CreateSubKey(pMode)
        rgNewKey.SetValue(pMode, pStrVal)
      Else
        ' write the data to the opened key...
        rgNewKey.SetValue(pMode, pStrVal)
      End If

    Catch ex As Exception
      Log.LogData(ex)
    Finally
      ' make sure you close the entry when finished...
      If rgNewKey IsNot Nothing Then rgNewKey.Close()
      If rgKey IsNot Nothing Then rgKey.Close()
    End Try
  End Sub

  ' Win API calls to get and save string values to the Windows Reg
  <StructLayout(LayoutKind.Sequential, Pack:=1)>
  Public Structure SECURITY_ATTRIBUTES
    Public nLength As Long
    Public lpSecurityDescriptor As Long
    Public bInheritHandle As Long
  End Structure

  Public Declare Auto Function RegOpenKeyEx Lib "advapi32.dll" _
    (ByVal hKey As IntPtr,
     ByVal lpSubKey As String,
     ByVal ulOptions As Integer,
     ByVal samDesired As Integer,
     ByRef phkResult As Integer) As Integer

  <DllImport("advapi32.dll", SetLastError:=True)>
  Friend Function RegQueryValueEx _
    (ByVal hKey As System.IntPtr,
     ByVal lpValueName As String,
     ByVal lpReserved As Integer,
     ByRef lpType As Integer,
     ByVal lpData As StringBuilder,
     ByRef lpcbData As Integer) As Integer
  End Function

  <DllImport("advapi32.dll", SetLastError:=True)>
  Friend Function RegSetValueEx _
    (ByVal hKey As System.IntPtr,
     ByVal lpValueName As String,
     ByVal lpReserved As Integer,
     ByVal lpType As Integer,
     ByVal lpData As String,
     ByVal lpcbData As Integer) As Integer
  End Function

  Declare Function RegCloseKey Lib "advapi32.dll" (ByVal hKey As Integer) As Integer
  'Create or open a key
  Declare Function RegCreateKeyEx Lib "advapi32.dll" Alias "RegCreateKeyExA" (ByVal hKey As Long, ByVal lpSubKey As String, ByVal Reserved As Long, ByVal lpClass As String, ByVal dwOptions As Long, ByVal samDesired As Long, lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal phkResult As Long, ByVal lpdwDisposition As Long) As Long
  'Delete a key or subkey
  Declare Function RegDeleteKey Lib "advapi32.dll" Alias "RegDeleteKeyA" (ByVal hKey As Long, ByVal lpSubKey As String) As Long
  ' Return code from RegOpenKeyEx and RegQueryValueEx indicating success.
  Public Const ERROR_SUCCESS As Long = 0
  Public Const ERROR_ACCESS_DENIED As Long = 5
  Public Const ERROR_FILE_NOT_FOUND As Long = 2
  ' Predefined Value Types.
  Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
  Public Const HKEY_CURRENT_CONFIG As Integer = &H80000005
  Public Const HKEY_CURRENT_USER As Integer = &H80000001
  Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002
  Public Const HKEY_PERFORMANCE_DATA As Integer = &H80000004
  Public Const KEY_CREATE_LINK As Integer = &H20
  Public Const KEY_CREATE_SUB_KEY As Integer = &H4
  Public Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
  Public Const KEY_EVENT As Integer = &H1
  Public Const KEY_NOTIFY As Integer = &H10
  Public Const KEY_QUERY_VALUE As Integer = &H1
  Public Const KEY_SET_VALUE As Integer = &H2
  Public Const READ_CONTROL As Integer = &H20000
  Public Const REG_OPTION_NON_VOLATILE As Integer = 0
  Public Const REG_SZ As Integer = 1
  Public Const REG_DWORD As Integer = 4
  Public Const REG_BINARY As Long = 3 '  Free form binary
  'I think these are permission settings
  Public Const STANDARD_RIGHTS_WRITE As Integer = &H20000
  Public Const SYNCHRONIZE As Integer = &H100000
  Public Const STANDARD_RIGHTS_ALL As Integer = &H1F0000
  Public Const STANDARD_RIGHTS_READ As Integer = &H20000
  ''' <summary>
  ''' These are computed from the constants above. KEY_WRITE is &amp;H20000 Or 2 Or 4 = &amp;H20006,
  ''' and KEY_READ is &amp;H20019. The And Not SYNCHRONIZE clears bit &amp;H100000, which none of
  ''' these inputs set.
  ''' </summary>
  Public Const KEY_WRITE As Integer = ((STANDARD_RIGHTS_WRITE Or _
            KEY_SET_VALUE Or _
            KEY_CREATE_SUB_KEY) _
            And (Not SYNCHRONIZE))
  ''' <summary>
  ''' This works out to &amp;H1F0000 Or &amp;H3F = &amp;H1F003F.
  ''' </summary>
  Public Const KEY_ALL_ACCESS As Integer = ((STANDARD_RIGHTS_ALL Or _
    KEY_QUERY_VALUE Or _
    KEY_SET_VALUE Or _
    KEY_CREATE_SUB_KEY Or _
    KEY_ENUMERATE_SUB_KEYS Or _
    KEY_NOTIFY Or _
    KEY_CREATE_LINK) _
    And (Not SYNCHRONIZE))
  Public Const KEY_READ As Integer = ((STANDARD_RIGHTS_READ Or _
            KEY_QUERY_VALUE Or _
            KEY_ENUMERATE_SUB_KEYS Or _
            KEY_NOTIFY) _
            And (Not SYNCHRONIZE))
  Public Const KEY_EXECUTE As Integer = (KEY_READ _
    And (Not SYNCHRONIZE))


  Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal lpBuffer As String, ByVal nSize As Long) As Long

  ''' <summary>
  ''' This returns the machine name from the .NET environment rather than a native call.
  ''' </summary>
  Function GetMyComputerName() As String
    GetMyComputerName = Environment.MachineName
  End Function

  ''' <summary>
  ''' The shell opens the string with whatever handler is registered for it, such as the default
  ''' browser for a URL.
  ''' </summary>
  Sub OpenWebsite(strWebsite As String)
    Try
      System.Diagnostics.Process.Start(strWebsite)
    Catch ex As Exception
      Log.LogData(ex)
    End Try
  End Sub


  ''' <summary>
  ''' This is one shared copy of the SMTP settings that any part of the program can read or
  ''' overwrite.
  ''' </summary>
  Public gSMTP As StructureSmtp

  Public Structure StructureSmtp
    Dim SMTPAddress As String
    Dim SMTPPort As Integer
    Dim Interval As Integer
    Dim Authentication As Integer
    Dim UserID As String
    Dim Pwd As String
    Dim FromName As String
    Dim FromEmail As String
    Dim ReplyEmail As String
  End Structure

  Public gUpdaterCollection As Collection
  Public gbouncecount As Collection
End Module
