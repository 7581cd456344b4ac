' Backs up Outlook contacts without user input. On load the form attaches to a running Outlook, or
' starts one, and opens its MAPI namespace; a timer tick then runs Process on the UI thread.
' Process works out the backup folder, merges the contact items of every listed folder into one
' list and passes it to BackupContacts. BackupContacts uses the ACE OLEDB provider to write a
' Contact sheet row by row, then reads that sheet back to write a quoted CSV. Progress is shown on
' a bar scaled to 3840, errors are logged rather than shown, and both cancel labels end the whole
' application.
#Region " Option Statements "

Option Explicit On

#End Region

#Region " Imports "


Imports System.Data
Imports Microsoft.Office.Interop


#End Region

#Region " Options Form "

''' <summary>
''' On the first timer tick after loading, this form reads folder EntryIDs from sm005.dat and
''' collects their contacts. It writes them to ContactsExport.xlsx and then to ContactsExport.csv
''' in the backup folder (Pathname), deleting the xlsx afterwards.
''' </summary>
Public Class Automatic

#Region "Variable Declaration"

    ''' <summary>
    ''' Backup folder. It stays empty until Process loads it from the DirPath option or falls back
    ''' to a ContactsBackup folder under FILE_PATH. BackupContacts builds both output file paths
    ''' from it, so Process has to set it before the export runs.
    ''' </summary>
    Dim Pathname As String = ""
    Dim Delimeter As String
    ''' <summary>
    ''' Lines of sm005.dat split on CRLF. Each non-blank line that the loop in Process reaches is
    ''' passed to GetFolderFromID as a folder EntryID.
    ''' </summary>
    Dim Sptstring As String()
    Dim interval As Double
    ''' <summary>
    ''' Cancel flag. lblCancel_Click sets it, and Process checks it before it opens each folder.
    ''' </summary>
    Dim mcancel As Boolean

    Const PR_EMAIL1ADDRESS_ID = &H8083
    Const PR_EMAIL1ADDRESS_TYPE_ID = &H8082
    Const PR_EMAIL1_DISPLAYNAME_ID = &H8084

    Const PR_EMAIL2ADDRESS_ID = &H8093
    Const PR_EMAIL2ADDRESS_TYPE_ID = &H8092
    Const PR_EMAIL2_DISPLAYNAME_ID = &H8094

    Const PR_EMAIL3ADDRESS_ID = &H80A3
    Const PR_EMAIL3ADDRESS_TYPE_ID = &H80A2
    Const PR_EMAIL3_DISPLAYNAME_ID = &H80A4

    Const PR_WEBPAGE_ID = &H802B
    Const PR_BUSINESS_ADDRESS_STREET_ID = &H8045
    Const PR_BUSINESS_ADDRESS_CITY_ID = &H8046
    Const PR_BUSINESS_ADDRESS_POSTALCODE_ID = &H8048
    Const PR_BUSINESS_ADDRESS_STATE_ID = &H8047
    Const PR_BUSINESS_ADDRESS_COUNTRY_ID = &H8049

    Const PR_DISPLAY_NAME_PREFIX = &H3A45001E
    Const PR_ASSISTANT_TELEPHONE_NUMBER = &H3A2E001F
    Const PR_BUSINESS2_TELEPHONE_NUMBER = &H3A1B001F
    Const PR_CALLBACK_TELEPHONE_NUMBER = &H3A02001F
    Const PR_CAR_TELEPHONE_NUMBER = &H3A1E001F
    Const PR_COMPANY_MAIN_PHONE_NUMBER = &H3A57001F
    Const PR_HOME2_TELEPHONE_NUMBER = &H3A2F001F
    Const PR_ISDN_NUMBER = &H3A2D001F
    Const PR_OTHER_ADDRESS_STREET = &H3A63001E
    Const PR_OTHER_ADDRESS_CITY = &H3A5F001E
    Const PR_OTHER_ADDRESS_POSTALCODE = &H3A61001E
    Const PR_OTHER_ADDRESS_STATE = &H3A62001E
    Const PR_OTHER_ADDRESS_COUNTRY = &H3A60001E
    Const PR_OTHER_FAX_NUMBER = &H3A23001F
    Const PR_OTHER_TELEPHONE_NUMBER = &H3A1F001F
    Const PR_PAGER_TELEPHONE_NUMBER = &H3A21001F
    Const PR_PRIMARY_TELEPHONE_NUMBER = &H3A1A001F
    Const PR_RADIO_TELEPHONE_NUMBER = &H3A1D001F
    Const PR_TTYTDD_PHONE_NUMBER = &H3A4B001F
    Const PR_TELEX_NUMBER = &H3A2C001F
    Const PR_ACCOUNT = &H3A00001E
    Const PR_WEDDING_ANNIVERSARY = &H3A410040
    Const PR_ASSISTANT = &H3A30001F
    Const PR_BIRTHDAY = &H3A420040
    Const PR_CHILDRENS_NAMES = &H3A58101E
    Const PR_GENDER = &H3A4D0002
    Const PR_GOVERNMENT_ID_NUMBER = &H3A07001E
    Const PR_HOBBIES = &H3A43001E
    Const PR_HOME_ADDRESS_POST_OFFICE_BOX = &H3A5E001E
    Const PR_INITIALS = &H3A0A001E
    Const PR_LANGUAGE = &H3A0C001E
    Const PR_MANAGER_NAME = &H3A4E001F
    Const PR_LOCATION = &H3A0D001E
    Const PR_ORGANIZATIONAL_ID_NUMBER = &H3A10001E
    Const PR_OTHER_ADDRESS_POST_OFFICE_BOX = &H3A64001E
    Const PR_PROFESSION = &H3A46001F
    Const PR_REFERRED_BY_NAME = &H3A47001E
    Const PR_SENSITIVITY = &H360003
    Const PR_SPOUSE_NAME = &H3A48001F
    Const PR_SUFFIX = &H3A05001E
    Const PR_DEPARTMENT_NAME = &H3A18001F
    Const PR_BILLING_INFORMATION_ID = &H8535
    Const PR_INTERNET_FREE_BUSY_ADDREES_ID = &H80D8
    Const PR_MILEAGE_ID = &H8534
    Const PR_BUSINESS_ADDRESS_POSTOFFICEBOX_ID = &H804A
    Const PR_USER_FIELD1_ID = &H804F
    Const PR_USER_FIELD2_ID = &H8050
    Const PR_USER_FIELD3_ID = &H8051
    Const PR_USER_FIELD4_ID = &H8052
    Const PR_FULLNAME = &H3001001E
    Const PR_COMPANYNAME = &H3A16001E
    Const PR_ENTRYID = &HFFF0102

    ''' <summary>
    ''' Unlike the numeric tags around them, these two are property names given as strings.
    ''' </summary>
    Const PR_CUSTOMFLD1 As String = "Updated"
    Const PR_FIRSTNAME = &H3A06001E
    Const PR_MIDDLENAME = &H3A44001F
    Const PR_LASTNAME = &H3A11001E
    Const PR_MOBILE_TELEPHONE_NUMBER = &H3A1C001E
    Const PR_BUSINESS_TELEPHONE_NUMBER = &H3A08001E
    Const PR_BUSINESS_FAX_NUMBER = &H3A24001E
    Const PR_HOME_ADDRESS_STREET = &H3A5D001E
    Const PR_HOME_ADDRESS_CITY = &H3A59001E
    Const PR_HOME_ADDRESS_POSTALCODE = &H3A5B001E
    Const PR_HOME_ADDRESS_STATE = &H3A5C001E
    Const PR_HOME_ADDRESS_COUNTRY = &H3A5A001E
    Const PR_BUSINESS_HOME_PAGE = &H3A51001E
    Const PR_HOME_TELEPHONE_NUMBER = &H3A09001E
    Const PR_HOME_FAX_NUMBER = &H3A25001E
    Const PR_JOB_TITLE = &H3A17001E

    ''' <summary>
    ''' PT_MV_FLAG and PT_MV_STRING8 hold the same value.
    ''' </summary>
    Const PT_STRING8 = &H1E
    Const PT_MV_FLAG = &H101E
    Const PT_SYSTIME = &H7
    Const PT_MV_STRING8 = &H101E

    Const PR_CATEGORIES As String = "Keywords"

#End Region

#Region "Main Functions"

    Private Sub Process()

        Try

            ' GetOption gets the current Pathname as its default. On a first run that default is
            ' empty, so the check below replaces it with a ContactsBackup folder under FILE_PATH.
            Pathname = contactsclinic.ConfigOpt.GetOption("DirPath", Pathname) 'Backup Folder Path from config
            If Pathname.Equals("") Then
                Pathname = FILE_PATH & "\ContactsBackup"
            End If
            ' Made before any export, because the xlsx and csv are both written straight into this
            ' folder.
            createfolder(Pathname)

            Dim sData As String = modCommon.GetFileData(FILE_PATH & "\sm005.dat")
            ' Splitting on CRLF means a file that ends with a line break yields a final empty
            ' element.
            Sptstring = Split(sData, vbCrLf) ' Getting SM005 details
            Dim i As Integer
            Dim outContacts As IEnumerable(Of Outlook.ContactItem) = Nothing
            ' Contacts from all folders go into one list, so a single workbook covers them and the
            ' progress total counts every folder.
            Dim allcontacts As New List(Of Outlook.ContactItem)()
            Dim contactsBackupFolder As Outlook.MAPIFolder = Nothing

            ' The wait cursor stays for the whole blocking run; it is put back to Default and then
            ' Arrow once the export returns.
            Cursor = Cursors.WaitCursor

            'Collects the contacts of each folder listed in sm005.dat
            For i = 0 To UBound(Sptstring) - 1
                ' The loop bound of UBound - 1 leaves out the last split element. For example,
                ' ID1, CRLF, ID2, CRLF splits into ID1, ID2 and an empty piece, and only the first
                ' two are visited. Blank or whitespace-only lines among them are skipped here, so
                ' they never reach GetFolderFromID.
                If Sptstring(i).Trim().Equals("") Then
                    Continue For
                End If

                ' Checked once per folder, before the lookup. On cancel the loop ends, but the
                ' contacts already gathered still go on to the backup below.
                If mcancel = True Then
                    Cursor = Cursors.Arrow
                    Exit For
                End If
                ' Resolves the folder through the namespace opened in Automatic_Load. An EntryID
                ' that cannot be resolved throws, and the outer Catch logs it, so no backup is
                ' written for that run.
                contactsBackupFolder = olBackNs.GetFolderFromID(Sptstring(i))

                ' OfType keeps only ContactItem entries, so other kinds of item stored in the
                ' folder are dropped. ToList then materialises them, so each folder's contacts are
                ' appended to the combined list.
                outContacts = contactsBackupFolder.Items.OfType(Of Outlook.ContactItem)()
                allcontacts.AddRange(outContacts.ToList())

            Next

            ' With nothing gathered the bar is reset, but BackupContacts is called either way.
            If allcontacts.Count = 0 Then
                ProgressBarBackup.Value = 0
                Cursor = Cursors.Default
            End If
            ' AsEnumerable hands over the same list; the export first counts it and then iterates
            ' it.
            BackupContacts(allcontacts.AsEnumerable()) ' Backup Contacts

            Cursor = Cursors.Default
            ' 3840 is the full-scale value that the export's per-contact steps add up to.
            ProgressBarBackup.Value = 3840
            lblFolder.Text = "Finished!"
            lblConProcess.Text = ""
            Cursor = Cursors.Arrow
        Catch ex As Exception
            ' Errors from reading sm005.dat or opening folders end up here, and the Finished state
            ' above is then not shown. BackupContacts logs its own errors and returns normally, so
            ' its failures do not reach this Catch.
            Log.LogData(ex)
        End Try

    End Sub

    'Backing up contacts to excel
    Private Sub BackupContacts(ContactsItemss As IEnumerable(Of Outlook.ContactItem))
        ' Both output files share the backup folder. The xlsx only exists between the export and
        ' the conversion.
        Dim _excelPath As String = Pathname & "\ContactsExport.xlsx"
        ' ACE OLEDB opens the workbook as a database. HDR=Yes makes the first sheet row hold the
        ' column names, which is how the CREATE TABLE names become headers and how
        ' ConvertExcelToCsv reads them back.
        Dim strConn As [String] = Convert.ToString("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=") & _excelPath & ";Extended Properties='Excel 12.0 Xml;HDR=Yes'"

        Try
            ' An old workbook is removed first, so CREATE TABLE starts from a new file instead of
            ' one that already has a Contact sheet. Both branches then export the same way.
            If System.IO.File.Exists(_excelPath) Then
                System.IO.File.Delete(_excelPath)
                ContactsExportToExcel(strConn, ContactsItemss)
            Else
                ContactsExportToExcel(strConn, ContactsItemss)
            End If
            ' Runs after the export has left its Using blocks and closed its connection, so the
            ' workbook is complete when it is read again.
            ConvertExcelToCsv(_excelPath, Pathname & "\ContactsExport.csv")
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    'Initiating progress bar, finalizing progress bar rate
    Private Function InitiateSettings(pCount As Long) As Double
        Try
            ProgressBarBackup.Value = 0
            ' Returns the progress added per contact, chosen so that all contacts together fill
            ' 3840. For 100 contacts it returns 38.4; for 7 contacts it returns about 548.57,
            ' which ContactsExportToExcel rounds to 549 for the bar's Step.
            Return (3840 / Val(pCount))
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Function

    'Exporting to excel
    Sub ContactsExportToExcel(strConn As String, contacts As IEnumerable(Of Outlook.ContactItem))
        Try
            ' One command object serves both steps. It first runs CREATE TABLE, which adds a
            ' Contact sheet with these columns as its header row, and is then repointed to the
            ' INSERT and reused for every contact.
            Using cn = New System.Data.OleDb.OleDbConnection(strConn)
                ' The column order here fixes the column order in the sheet, and the CSV header
                ' text in ConvertExcelToCsv follows it position by position.
                Using cmd = New System.Data.OleDb.OleDbCommand("Create table Contact(FirstName varchar(50), LastName varchar(50), MiddleName varchar(50),Title varchar(50),Suffix varChar(50),EmailAddress varchar(50),EmailDisplayName varchar(50),Company varchar(50),Department varchar(50),JobTitle varchar(50),BusinessStreet varchar(50), BusinessCity varchar(50),BusinessState varchar(50),BusinessCountry varchar(50),HomeStreet varchar(50),HomeCity varchar(50), HomeState varchar(50),HomePostalCode varchar(50),HomeCountry  varchar(50),OtherStreet varchar(50),OtherCity varchar(50),OtherPostalCode varchar(50),OtherCountry varchar(50),AssistantsPhone varchar(50),BusinessFax varchar(50),BusinessPhone varchar(50),BusinessPhone2 varchar(50),CallBack varchar(50),CarPhone  varchar(50),CompanyMainPhone  varchar(50),HomeFax  varchar(50),HomePhone varchar(50),HomePhone2 varchar(50),ISDN varchar(50),MobilePhone varchar(50), OtherPhone varchar(50),Pager varchar(50),PrimaryPhone varchar(50),RadioPhone varchar(50),TTYTDDPhone varchar(50),Telex varchar(50),Account varchar(50),Anniversary varchar(50),AssistantsName varchar(50),BillingInformation varchar(50),Birthday varchar(50),BusinessAddressPOBox varchar(50),categories varchar(50),Children varchar(50), EmailType varchar(50),Email2Address varchar(50),Email2Type  varchar(50),Email2DisplayName varchar(50),Email3Address  varchar(50),Email3Type varchar(50),Email3DisplayName varchar(50),Gender varchar(50), GovernmentIDNumber varchar(50),Hobby varchar(50),HomeAddressPOBox varchar(50),Initials varchar(50),InternetFreeBusy varchar(50),Languagee varchar(50),ManagersName varchar(50),Mileage varchar(50),OfficeLocation varchar(50),OrganizationalIDNumber varchar(50), OtherAddressPOBox varchar(50),Profession varchar(50),ReferredBy varchar(50),Sensitivity varchar(50),Spouse varchar(50),User1 varchar(50),User2 varchar(50),User3 varchar(50), User4 varchar(50),WebPage varchar(50))", cn)
                    cn.Open()
                    cmd.ExecuteNonQuery()
                    ' The order of the VALUES placeholders must match the order in which
                    ' parameters are added below, because the OLE DB provider binds parameters by
                    ' position, not by name.
                    cmd.CommandText = "INSERT INTO Contact(FirstName,LastName,MiddleName,Title,Suffix,EmailAddress,EmailDisplayName,Company,Department,JobTitle,BusinessStreet,BusinessCity,BusinessState,BusinessCountry,HomeStreet,HomeCity,HomeState,HomePostalCode,HomeCountry,OtherStreet,OtherCity,OtherPostalCode,OtherCountry,AssistantsPhone,BusinessFax,BusinessPhone,BusinessPhone2,CallBack,CarPhone,CompanyMainPhone,HomeFax,HomePhone,HomePhone2,ISDN,MobilePhone,OtherPhone,Pager,PrimaryPhone,RadioPhone,TTYTDDPhone,Telex,Account,Anniversary,AssistantsName,BillingInformation,Birthday,BusinessAddressPOBox,Categories,Children,EmailType,Email2Address,Email2Type,Email2DisplayName,Email3Address,Email3Type,Email3DisplayName,Gender,GovernmentIDNumber,Hobby,HomeAddressPOBox,Initials,InternetFreeBusy,Languagee,ManagersName,Mileage,OfficeLocation,OrganizationalIDNumber,OtherAddressPOBox,Profession,ReferredBy,Sensitivity,Spouse,User1,User2,User3,User4,WebPage) values (@FirstName,@LastName,@MiddleName,@Title,@Suffix,@EmailAddress,@EmailDisplayName,@Company,@Department,@JobTitle,@BusinessStreet,@BusinessCity,@BusinessState,@BusinessCountry,@HomeStreet,@HomeCity,@HomeState,@HomePostalCode,@HomeCountry,@OtherStreet,@OtherCity,@OtherPostalCode,@OtherCountry,@AssistantsPhone,@BusinessFax,@BusinessPhone,@BusinessPhone2,@CallBack,@CarPhone,@CompanyMainPhone,@HomeFax,@HomePhone,@HomePhone2,@ISDN,@MobilePhone,@OtherPhone,@Pager,@PrimaryPhone,@RadioPhone,@TTYTDDPhone,@Telex,@Account,@Anniversary,@AssistantsName,@BillingInformation,@Birthday,@BusinessAddressPOBox,@Categories,@Children,@EmailType,@Email2Address,@Email2Type,@Email2DisplayName,@Email3Address,@Email3Type,@Email3DisplayName,@Gender,@GovernmentIDNumber,@Hobby,@HomeAddressPOBox,@Initials,@InternetFreeBusy,@Languagee,@ManagersName,@Mileage,@OfficeLocation,@OrganizationalIDNumber,@OtherAddressPOBox,@Profession,@ReferredBy,@Sensitivity,@Spouse,@User1,@User2,@User3,@User4,@WebPage)"

                    ' Each parameter is added once, in the same order as the INSERT placeholders.
                    ' The name only serves to find the parameter again when its value is set for
                    ' each row.
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@FirstName", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@LastName", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@MiddleName", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Title", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Suffix", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@EmailAddress", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@EmailDisplayName", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Company", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Department", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@JobTitle", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BusinessStreet", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BusinessCity", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BusinessState", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BusinessCountry", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomeStreet", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomeCity", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomeState", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomePostalCode", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomeCountry", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@OtherStreet", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@OtherCity", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@OtherPostalCode", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@OtherCountry", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@AssistantsPhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BusinessFax", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BusinessPhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BusinessPhone2", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@CallBack", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@CarPhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@CompanyMainPhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomeFax", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomePhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomePhone2", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@ISDN", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@MobilePhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@OtherPhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Pager", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@PrimaryPhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@RadioPhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@TTYTDDPhone", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Telex", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Account", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Anniversary", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@AssistantsName", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BillingInformation", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Birthday", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@BusinessAddressPOBox", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Categories", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Children", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@EmailType", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Email2Address", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Email2Type", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Email2DisplayName", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Email3Address", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Email3Type", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Email3DisplayName", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Gender", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@GovernmentIDNumber", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Hobby", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@HomeAddressPOBox", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Initials", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@InternetFreeBusy", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Languagee", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@ManagersName", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Mileage", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@OfficeLocation", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@OrganizationalIDNumber", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@OtherAddressPOBox", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Profession", System.Data.OleDb.OleDbType.VarChar))
                    ' This spelling differs from the @ReferredBy placeholder. Binding still works
                    ' by position, and the setter inside the loop uses this same spaced name.
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Referred By", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Sensitivity", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@Spouse", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@User1", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@User2", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@User3", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@User4", System.Data.OleDb.OleDbType.VarChar))
                    cmd.Parameters.Add(New System.Data.OleDb.OleDbParameter("@WebPage", System.Data.OleDb.OleDbType.VarChar))

                    Dim currentContact As Integer
                    ' Count() walks the whole sequence once before the loop walks it again.
                    Dim totalContact As Integer = contacts.Count()
                    ' InitiateSettings also resets the bar to 0 before the first row.
                    Dim intervals As Double = InitiateSettings(totalContact) ' progress bar step
                    ' CType rounds to the nearest integer, so a step of 38.4 becomes 38. The bar's
                    ' Value is set from the unrounded running total below, not from this Step.
                    ProgressBarBackup.Step = CType(intervals, Integer)
                    ' Accumulates the unrounded step so rounding errors do not build up. With 7
                    ' contacts it reaches about 3840 after the last one, rather than 7 times 549.
                    Dim progressCount As Double = 0
                    ' currentContact counts from 1 and is only used for the status label text.
                    For Each item As Outlook.ContactItem In contacts
                        currentContact += 1

                        ' String fields that Outlook returns as Nothing are written as empty
                        ' strings, so every column of every row gets a value.
                        cmd.Parameters("@FirstName").Value = CType(If(item.FirstName Is Nothing, String.Empty, item.FirstName), Object)
                        cmd.Parameters("@LastName").Value = CType(If(item.LastName Is Nothing, String.Empty, item.LastName), Object)
                        cmd.Parameters("@MiddleName").Value = CType(If(item.MiddleName Is Nothing, String.Empty, item.MiddleName), Object)
                        cmd.Parameters("@Title").Value = CType(If(item.Title Is Nothing, String.Empty, item.Title), Object)
                        cmd.Parameters("@Suffix").Value = CType(If(item.Suffix Is Nothing, String.Empty, item.Suffix), Object)
                        cmd.Parameters("@EmailAddress").Value = CType(If(item.Email1Address Is Nothing, String.Empty, item.Email1Address), Object)
                        cmd.Parameters("@EmailDisplayName").Value = CType(If(item.Email1DisplayName Is Nothing, String.Empty, item.Email1DisplayName), Object)
                        cmd.Parameters("@Company").Value = CType(If(item.CompanyName Is Nothing, String.Empty, item.CompanyName), Object)
                        cmd.Parameters("@Department").Value = CType(If(item.Department Is Nothing, String.Empty, item.Department), Object)
                        cmd.Parameters("@JobTitle").Value = CType(If(item.JobTitle Is Nothing, String.Empty, item.JobTitle), Object)
                        cmd.Parameters("@BusinessStreet").Value = CType(If(item.BusinessAddressStreet Is Nothing, String.Empty, item.BusinessAddressStreet), Object)
                        cmd.Parameters("@BusinessCity").Value = CType(If(item.BusinessAddressCity Is Nothing, String.Empty, item.BusinessAddressCity), Object)
                        cmd.Parameters("@BusinessState").Value = CType(If(item.BusinessAddressState Is Nothing, String.Empty, item.BusinessAddressState), Object)
                        cmd.Parameters("@BusinessCountry").Value = CType(If(item.BusinessAddressCountry Is Nothing, String.Empty, item.BusinessAddressCountry), Object)
                        cmd.Parameters("@HomeStreet").Value = CType(If(item.HomeAddressStreet Is Nothing, String.Empty, item.HomeAddressStreet), Object)
                        cmd.Parameters("@HomeCity").Value = CType(If(item.HomeAddressCity Is Nothing, String.Empty, item.HomeAddressCity), Object)
                        cmd.Parameters("@HomeState").Value = CType(If(item.HomeAddressState Is Nothing, String.Empty, item.HomeAddressState), Object)
                        cmd.Parameters("@HomePostalCode").Value = CType(If(item.HomeAddressPostalCode Is Nothing, String.Empty, item.HomeAddressPostalCode), Object)
                        cmd.Parameters("@HomeCountry").Value = CType(If(item.HomeAddressCountry Is Nothing, String.Empty, item.HomeAddressCountry), Object)
                        cmd.Parameters("@OtherStreet").Value = CType(If(item.OtherAddressStreet Is Nothing, String.Empty, item.OtherAddressStreet), Object)
                        cmd.Parameters("@OtherCity").Value = CType(If(item.OtherAddressCity Is Nothing, String.Empty, item.OtherAddressCity), Object)
                        cmd.Parameters("@OtherPostalCode").Value = CType(If(item.OtherAddressPostalCode Is Nothing, String.Empty, item.OtherAddressPostalCode), Object)
                        cmd.Parameters("@OtherCountry").Value = CType(If(item.OtherAddressCountry Is Nothing, String.Empty, item.OtherAddressCountry), Object)
                        cmd.Parameters("@AssistantsPhone").Value = CType(If(item.AssistantTelephoneNumber Is Nothing, String.Empty, item.AssistantTelephoneNumber), Object)
                        cmd.Parameters("@BusinessFax").Value = CType(If(item.BusinessFaxNumber Is Nothing, String.Empty, item.BusinessFaxNumber), Object)
                        cmd.Parameters("@BusinessPhone").Value = CType(If(item.BusinessTelephoneNumber Is Nothing, String.Empty, item.BusinessTelephoneNumber), Object)
                        cmd.Parameters("@BusinessPhone2").Value = CType(If(item.Business2TelephoneNumber Is Nothing, String.Empty, item.Business2TelephoneNumber), Object)
                        cmd.Parameters("@CallBack").Value = CType(If(item.CallbackTelephoneNumber Is Nothing, String.Empty, item.CallbackTelephoneNumber), Object)
                        cmd.Parameters("@CarPhone").Value = CType(If(item.CarTelephoneNumber Is Nothing, String.Empty, item.CarTelephoneNumber), Object)
                        cmd.Parameters("@CompanyMainPhone").Value = CType(If(item.CompanyMainTelephoneNumber Is Nothing, String.Empty, item.CompanyMainTelephoneNumber), Object)
                        cmd.Parameters("@HomeFax").Value = CType(If(item.HomeFaxNumber Is Nothing, String.Empty, item.HomeFaxNumber), Object)
                        cmd.Parameters("@HomePhone").Value = CType(If(item.HomeTelephoneNumber Is Nothing, String.Empty, item.HomeTelephoneNumber), Object)
                        cmd.Parameters("@HomePhone2").Value = CType(If(item.Home2TelephoneNumber Is Nothing, String.Empty, item.Home2TelephoneNumber), Object)
                        cmd.Parameters("@ISDN").Value = CType(If(item.ISDNNumber Is Nothing, String.Empty, item.ISDNNumber), Object)
                        cmd.Parameters("@MobilePhone").Value = CType(If(item.MobileTelephoneNumber Is Nothing, String.Empty, item.MobileTelephoneNumber), Object)
                        cmd.Parameters("@OtherPhone").Value = CType(If(item.OtherTelephoneNumber Is Nothing, String.Empty, item.OtherTelephoneNumber), Object)
                        cmd.Parameters("@Pager").Value = CType(If(item.PagerNumber Is Nothing, String.Empty, item.PagerNumber), Object)
                        cmd.Parameters("@PrimaryPhone").Value = CType(If(item.PrimaryTelephoneNumber Is Nothing, String.Empty, item.PrimaryTelephoneNumber), Object)
                        cmd.Parameters("@RadioPhone").Value = CType(If(item.RadioTelephoneNumber Is Nothing, String.Empty, item.RadioTelephoneNumber), Object)
                        cmd.Parameters("@TTYTDDPhone").Value = CType(If(item.TTYTDDTelephoneNumber Is Nothing, String.Empty, item.TTYTDDTelephoneNumber), Object)
                        cmd.Parameters("@Telex").Value = CType(If(item.TelexNumber Is Nothing, String.Empty, item.TelexNumber), Object)
                        cmd.Parameters("@Account").Value = CType(If(item.Account Is Nothing, String.Empty, item.Account), Object)
                        ' Anniversary is a Date, so = Nothing compares it with the default Date
                        ' value. A date that differs from it is written as text in yyyy-MM-dd
                        ' HH:mm:ss form.
                        cmd.Parameters("@Anniversary").Value = CType(If(item.Anniversary = Nothing, String.Empty, item.Anniversary.ToString("yyyy-MM-dd HH:mm:ss")), Object)
                        ' From here on the test is = Nothing instead of Is Nothing. For strings VB
                        ' treats Nothing and an empty string as equal, so both end up as
                        ' String.Empty.
                        cmd.Parameters("@AssistantsName").Value = CType(If(item.AssistantName = Nothing, String.Empty, item.AssistantName), Object)
                        cmd.Parameters("@BillingInformation").Value = CType(If(item.BillingInformation = Nothing, String.Empty, item.BillingInformation), Object)
                        ' Birthday gets no explicit format, unlike Anniversary, so its text in the
                        ' sheet depends on the default conversion of the Date value.
                        cmd.Parameters("@Birthday").Value = If(item.Birthday = Nothing, String.Empty, item.Birthday)
                        cmd.Parameters("@BusinessAddressPOBox").Value = CType(If(item.BusinessAddressPostOfficeBox = Nothing, String.Empty, item.BusinessAddressPostOfficeBox), Object)
                        cmd.Parameters("@Categories").Value = CType(If(item.Categories = Nothing, String.Empty, item.Categories), Object)
                        cmd.Parameters("@Children").Value = CType(If(item.Children = Nothing, String.Empty, item.Children), Object)
                        cmd.Parameters("@EmailType").Value = CType(If(item.Email1AddressType = Nothing, String.Empty, item.Email1AddressType), Object)
                        cmd.Parameters("@Email2Address").Value = CType(If(item.Email2Address = Nothing, String.Empty, item.Email2Address), Object)
                        cmd.Parameters("@Email2Type").Value = CType(If(item.Email2AddressType = Nothing, String.Empty, item.Email2AddressType), Object)
                        cmd.Parameters("@Email2DisplayName").Value = CType(If(item.Email2DisplayName = Nothing, String.Empty, item.Email2DisplayName), Object)
                        cmd.Parameters("@Email3Address").Value = CType(If(item.Email3Address = Nothing, String.Empty, item.Email3Address), Object)
                        cmd.Parameters("@Email3Type").Value = CType(If(item.Email3AddressType = Nothing, String.Empty, item.Email3AddressType), Object)
                        cmd.Parameters("@Email3DisplayName").Value = CType(If(item.Email3DisplayName = Nothing, String.Empty, item.Email3DisplayName), Object)
                        ' Gender is an enumeration, so = Nothing is true for its zero value. A
                        ' zero Gender becomes an empty cell, and any other value is written as the
                        ' enumeration value.
                        cmd.Parameters("@Gender").Value = CType(If(item.Gender = Nothing, String.Empty, (item.Gender)), Object)
                        cmd.Parameters("@GovernmentIDNumber").Value = CType(If(item.GovernmentIDNumber = Nothing, String.Empty, item.GovernmentIDNumber), Object)
                        cmd.Parameters("@Hobby").Value = CType(If(item.Hobby = Nothing, String.Empty, item.Hobby), Object)
                        cmd.Parameters("@HomeAddressPOBox").Value = CType(If(item.HomeAddressPostOfficeBox = Nothing, String.Empty, item.HomeAddressPostOfficeBox), Object)
                        cmd.Parameters("@Initials").Value = CType(If(item.Initials = Nothing, String.Empty, item.Initials), Object)
                        cmd.Parameters("@InternetFreeBusy").Value = CType(If(item.InternetFreeBusyAddress = Nothing, String.Empty, item.InternetFreeBusyAddress), Object)
                        cmd.Parameters("@Languagee").Value = CType(If(item.Language = Nothing, String.Empty, item.Language), Object)
                        cmd.Parameters("@ManagersName").Value = CType(If(item.ManagerName = Nothing, String.Empty, item.ManagerName), Object)
                        cmd.Parameters("@Mileage").Value = CType(If(item.Mileage = Nothing, String.Empty, item.Mileage), Object)
                        cmd.Parameters("@OfficeLocation").Value = CType(If(item.OfficeLocation = Nothing, String.Empty, item.OfficeLocation), Object)
                        cmd.Parameters("@OrganizationalIDNumber").Value = CType(If(item.OrganizationalIDNumber = Nothing, String.Empty, item.OrganizationalIDNumber), Object)
                        cmd.Parameters("@OtherAddressPOBox").Value = CType(If(item.OtherAddressPostOfficeBox = Nothing, String.Empty, item.OtherAddressPostOfficeBox), Object)
                        cmd.Parameters("@Profession").Value = CType(If(item.Profession = Nothing, String.Empty, item.Profession), Object)
                        ' Looked up under the spaced name it was added with.
                        cmd.Parameters("@Referred By").Value = CType(If(item.ReferredBy = Nothing, String.Empty, item.ReferredBy), Object)
                        ' Sensitivity follows the same rule as Gender: its zero value compares
                        ' equal to Nothing and is exported as an empty string.
                        cmd.Parameters("@Sensitivity").Value = CType(If(item.Sensitivity = Nothing, String.Empty, (item.Sensitivity)), Object)
                        cmd.Parameters("@Spouse").Value = CType(If(item.Spouse = Nothing, String.Empty, item.Spouse), Object)
                        cmd.Parameters("@User1").Value = CType(If(item.User1 = Nothing, String.Empty, item.User1), Object)
                        cmd.Parameters("@User2").Value = CType(If(item.User2 = Nothing, String.Empty, item.User2), Object)
                        cmd.Parameters("@User3").Value = CType(If(item.User3 = Nothing, String.Empty, item.User3), Object)
                        cmd.Parameters("@User4").Value = CType(If(item.User4 = Nothing, String.Empty, item.User4), Object)
                        cmd.Parameters("@WebPage").Value = CType(If(item.WebPage = Nothing, String.Empty, item.WebPage), Object)

                        ' This is the same connection the command was created with, and it stays
                        ' open for the whole loop.
                        cmd.Connection = cn
                        cmd.ExecuteNonQuery()
                        ' Refresh repaints the label at once. The loop runs on the UI thread, so
                        ' normal painting would wait until it ends.
                        lblConProcess.Text = "Backing up  " & currentContact & "  of  " & totalContact
                        lblConProcess.Refresh()
                        ' Update Progress Bar
                        progressCount += intervals
                        ' Converting the running total tracks the exact share done. With 3
                        ' contacts the values are 1280, 2560 and 3840.
                        ProgressBarBackup.Value = CType(progressCount, Integer)
                        ' Caps the bar at 3840, the same full scale Process sets on finish, since
                        ' floating-point sums can end slightly off the exact total.
                        If ProgressBarBackup.Value > 3840 Then
                            ProgressBarBackup.Value = 3840
                        End If
                    Next
                End Using
            End Using
        Catch ex As Exception
            ' An error here, such as a failed CREATE TABLE or INSERT, stops the remaining rows.
            ' BackupContacts still goes on to the conversion with whatever the workbook holds.
            Debug.Print(ex.StackTrace)
            Log.LogData(ex)
        End Try
    End Sub

    'Converting Excel to CSV
    Private Sub ConvertExcelToCsv(excelFilePath As String, csvOutputFile As String, Optional worksheetNumber As Integer = 1)
        Try
            ' A missing workbook is only logged and the method continues. If the read below then
            ' fails, the CSV gets just its header line.
            If Not System.IO.File.Exists(excelFilePath) Then
                Log.LogData("FileNotFoundException(" & excelFilePath & ")")
            End If

            ' Any previous CSV is removed before the new one is written.
            If System.IO.File.Exists(csvOutputFile) Then
                System.IO.File.Delete(csvOutputFile)
            End If

            ' Same provider settings the export used, so the sheet is read with its header row as
            ' column names.
            Dim strConn As [String] = Convert.ToString("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=") & excelFilePath & ";Extended Properties='Excel 12.0 Xml;HDR=Yes'"
            Dim cn As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(strConn)
            Dim dt As New System.Data.DataTable()

            Try
                cn.Open()
                ' The Tables schema lists the workbook's sheets and tables. worksheetNumber is
                ' 1-based, so the default of 1 reads row 0.
                Dim schemaTable As System.Data.DataTable = cn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, Nothing)
                ' Asking for sheet 3 of a two-sheet workbook throws here. The inner Catch swallows
                ' it and dt stays empty.
                If schemaTable.Rows.Count < worksheetNumber Then
                    Throw New ArgumentException("The worksheet number provided cannot be found in the spreadsheet")
                End If

                ' Single quotes are stripped from the reported name before it is wrapped in
                ' brackets for the SELECT.
                Dim worksheet As [String] = schemaTable.Rows(worksheetNumber - 1)("table_name").ToString().Replace("'", "")
                Dim sql As [String] = [String].Format("select * from [{0}]", worksheet)

                Dim da As New System.Data.OleDb.OleDbDataAdapter(sql, cn)
                ' Because of HDR=Yes, Fill takes the first sheet row as column names, so dt holds
                ' one row per exported contact.
                da.Fill(dt)
            Catch e As Exception
                ' A read error is swallowed after the connection is closed. The CSV is still
                ' written from whatever dt holds, which may be no rows.
                cn.Close()
            End Try

            ' StreamWriter creates the CSV at the given path, encoded as UTF-8 by default.
            Using sw As New System.IO.StreamWriter(csvOutputFile)

                ' Header labels are written unquoted, in a fixed order that has to stay aligned
                ' with the Contact table's column order, because data cells are written in dt's
                ' column order.
                sw.Write("First Name, Last Name, Middle Name, Title, Suffix, E-mail Address, E-mail Display Name, Company, Department, Job Title, Business Street, Business City, Business State, Business Country, Home Street, Home City, Home State, Home Postal Code, Home Country, Other Street, Other City, Other Postal Code, Other Country, Assistant's Phone, Business Fax, Business Phone, Business Phone 2, Callback, Car Phone, Company Main Phone, Home Fax, Home Phone, Home Phone 2, ISDN, Mobile Phone, Other Phone, Pager, Primary Phone, Radio Phone, TTY/TDD Phone, Telex, Account, Anniversary, Assistant's Name, Billing Information, Birthday, Business Address PO Box, Categories, Children, E-mail Type, E-mail 2 Address, E-mail 2 Type, E-mail 2 Display Name, E-mail 3 Address, E-mail 3 Type, E-mail 3 Display Name, Gender, Government ID Number, Hobby, Home Address PO Box, Initials, Internet Free Busy, Language, Manager's Name, Mileage, Office Location, Organizational ID Number, Other Address PO Box, Profession, Referred By, Sensitivity, Spouse, User 1, User 2, User 3, User 4, Web Page")
                sw.WriteLine()

                For Each dr As System.Data.DataRow In dt.Rows

                    Dim firstColumn As Boolean = True

                    For Each dc As System.Data.DataColumn In dt.Columns

                        ' A comma goes before every cell except the first, so a row of three
                        ' values A, B and C becomes "A","B","C".
                        If Not firstColumn Then
                            sw.Write(",")
                        Else
                            firstColumn = False
                        End If

                        ' Embedded double quotes are doubled before the cell is wrapped in quotes,
                        ' so the value He said "hi" is written as "He said ""hi""".
                        Dim escapedString As String = dr(dc.ColumnName).ToString().Replace(Chr(34), Chr(34) & Chr(34))
                        sw.Write(String.Format("""{0}""", escapedString))
                    Next

                    ' Each record ends with a line break, like the header line above.
                    sw.WriteLine()
                Next
            End Using
            ' Closing releases the workbook so it can be deleted. The delete is only reached when
            ' the CSV was written without an exception, and it leaves only the CSV in the backup
            ' folder.
            cn.Close()
            System.IO.File.Delete(excelFilePath)

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Function ReplaceItems(pItem As String) As String
        Try
            ' Quotes one field and appends a comma, doubling any quotes inside: ab"c becomes
            ' "ab""c",. Assigning to the function name sets the returned value.
            ReplaceItems = Chr(34) & Replace(pItem, Chr(34), Chr(34) & Chr(34)) & Chr(34) & ","
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Function

    'Creating Folder for the first time if not exists
    Private Function createfolder(pFolder As String) As Object
        Try
            ' CreateDirectory also creates any missing parent folders, so a nested DirPath works
            ' on the first run.
            If System.IO.Directory.Exists(pFolder) = False Then
                System.IO.Directory.CreateDirectory(pFolder)
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Function

#End Region

#Region "Form Events"

    'Form load - Connecting to Outlook
    Private Sub Automatic_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Attaches to Outlook only when an OUTLOOK process is already running; GetActiveObject
            ' reaches that running instance through COM.
            If Diagnostics.Process.GetProcessesByName("OUTLOOK").Count > 0 Then

                olBackApp = System.Runtime.InteropServices.Marshal.GetActiveObject("Outlook.Application")
            End If

            ' Starts a new Outlook instance when no process was found or the attach left olBackApp
            ' empty.
            If olBackApp Is Nothing Then
                olBackApp = New Outlook.Application()
            End If

            ' Process turns sm005.dat EntryIDs into folders through the namespace opened here, so
            ' it relies on this load having run first.
            olBackNs = olBackApp.GetNamespace("MAPI")
            Icon = My.Resources.service
            SetContactsClinicFolderPath()

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub


    Private Sub lblCancel_Click(sender As Object, e As EventArgs) Handles lblCancel.Click, lblnext.Click

        ' Both lblCancel and lblnext are handled here. End then stops the whole application
        ' immediately after the form closes.
        mcancel = True
        Me.Close()
        End

    End Sub


    Private Sub Automatic_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        Try
            ' Only drops the references held in these fields; Outlook itself is not asked to quit.
            olBackApp = Nothing
            olBackNs = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub TimerDelay_Tick(sender As Object, e As EventArgs) Handles TimerDelay.Tick

        ' Process runs synchronously on the UI thread, so no other tick is handled while it works.
        ' Disabling the timer afterwards makes this a single run.
        Process()
        TimerDelay.Enabled = False

    End Sub

#End Region

End Class

#End Region
