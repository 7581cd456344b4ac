' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook). Outlook cannot run on
' this machine, so these classes do the work themselves on a real mailbox kept in ONE XML file.
' They hold only the members that the add-in (contactsclinic) and AutoBackup call, plus what
' the mailbox file and the host program need. This file: enums, Application, NameSpace, Explorer, Inspector, folders,
' item collections and tables. OutlookItems.vb holds the items, OutlookMailbox.vb the file.
'
' THE MAILBOX FILE
'   Path: the environment variable OUTLOOK_STUB_MAILBOX, else
'   <ApplicationData>/OutlookStub/mailbox.xml (~/.config/OutlookStub/mailbox.xml under Mono).
'   A missing file is created with one store holding Inbox, Outbox, Sent Items, Deleted Items,
'   Contacts and Drafts. Every process (the add-in's host, AutoBackup.exe) reads it when an
'   Application is created and again whenever another process has rewritten it; every change
'   (Save, Delete, Move, Send, Folders.Add, a folder rename) rewrites the whole file at once.
'
'   <Mailbox UserName="Ann Lee" UserAddress="ann@example.com">
'     <Store Name="Personal Folders" StoreID="..." EntryID="...">      first Store = default store
'       <Folder Name="Inbox" EntryID="..." DefaultFolder="Inbox" DefaultItemType="olMailItem">
'         <Item Class="IPM.Note" EntryID="...">
'           <Subject>Hello</Subject>
'           <Body>Text of the mail</Body>
'           <SenderName>Bob</SenderName><SenderEmailAddress>bob@example.com</SenderEmailAddress>
'           <ReceivedTime>2025-03-01T10:30:00</ReceivedTime>
'           <Recipient Type="olTo" Name="Ann Lee" Address="ann@example.com" />
'           <UserProperty Name="Processed" Type="olText">1</UserProperty>
'         </Item>
'         <Item Class="REPORT.IPM.Note.NDR" Subject="Undeliverable: Hello" />
'       </Folder>
'       <Folder Name="Contacts" DefaultFolder="Contacts" DefaultItemType="olContactItem">
'         <Item Class="IPM.Contact" FirstName="Bob" LastName="Ray" Email1Address="bob@example.com" />
'         <Folder Name="Friends" />                     a sub-folder takes its parent's item type
'       </Folder>
'     </Store>
'     <Store Name="Archive"> ... </Store>                               further stores are allowed
'   </Mailbox>
'
'   Item classes: IPM.Contact* -> ContactItem, REPORT.* -> ReportItem, anything else (IPM.Note,
'   ...) -> MailItem. Item properties are child elements or attributes named as the Outlook
'   property (any property of the item class; unknown names are kept and can be filtered on). Dates are yyyy-MM-ddTHH:mm:ss local time; "no date" is 4501-01-01 as in
'   Outlook. DefaultFolder is an OlDefaultFolders name with or without "olFolder" (Inbox, Outbox,
'   SentMail, DeletedItems, Contacts, Drafts, ...); DefaultItemType an OlItemType name or number.
'   Missing EntryIDs, StoreIDs, CreationTime and LastModificationTime are filled in (the time of
'   reading) and written back; received mail should carry its ReceivedTime. Hand-written To, CC
'   and BCC elements become recipients, and FullName is split into name parts.
'
' For the host program: Explorer.CurrentFolder is settable (raises FolderSwitch), AddToSelection,
' RemoveFromSelection, ClearSelection and SelectAllItems change the selection (raise
' SelectionChange), and RaiseFolderSwitch, RaiseSelectionChange and RaiseClose raise the events.
Option Strict On

Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0 : olAppointmentItem = 1 : olContactItem = 2 : olTaskItem = 3
        olJournalItem = 4 : olNoteItem = 5 : olPostItem = 6 : olDistributionListItem = 7
    End Enum
    Public Enum OlDefaultFolders
        olFolderDeletedItems = 3 : olFolderOutbox = 4 : olFolderSentMail = 5 : olFolderInbox = 6
        olFolderCalendar = 9 : olFolderContacts = 10 : olFolderJournal = 11 : olFolderNotes = 12
        olFolderTasks = 13 : olFolderDrafts = 16 : olFolderJunk = 23
    End Enum
    Public Enum OlUserPropertyType
        olOutlookInternal = 0 : olText = 1 : olNumber = 3 : olDateTime = 5 : olYesNo = 6
        olInteger = 20
    End Enum
    Public Enum OlSensitivity
        olNormal = 0 : olPersonal = 1 : olPrivate = 2 : olConfidential = 3
    End Enum
    Public Enum OlGender
        olUnspecified = 0 : olFemale = 1 : olMale = 2
    End Enum
    Public Enum OlFlagStatus
        olNoFlag = 0 : olFlagComplete = 1 : olFlagMarked = 2
    End Enum
    Public Enum OlMailRecipientType
        olOriginator = 0 : olTo = 1 : olCC = 2 : olBCC = 3
    End Enum
    Public Enum OlTableContents
        olUserItems = 0 : olHiddenItems = 1
    End Enum
    Public Enum OlInspectorClose
        olSave = 0 : olDiscard = 1 : olPromptForSave = 2
    End Enum

    ''' <summary>The Outlook session of this process over the mailbox file.</summary>
    <ComVisible(True), ProgId("Outlook.Application")>
    Public Class Application
        Private ReadOnly mBox As Mailbox
        Private mExplorer As Explorer

        Public Sub New()
            mBox = Mailbox.Open()
        End Sub

        Public ReadOnly Property Version As String = "16.0.0.0"

        ''' <summary>Full path of the mailbox file this session works on.</summary>
        Public ReadOnly Property MailboxPath As String
            Get
                Return mBox.Path
            End Get
        End Property

        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            If Not String.Equals(Type, "MAPI", StringComparison.OrdinalIgnoreCase) Then
                Throw New ArgumentException("Only the ""MAPI"" namespace exists.", NameOf(Type))
            End If
            mBox.Sync()
            Return mBox.Session
        End Function

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return GetNamespace("MAPI")
            End Get
        End Property

        ''' <summary>This application's main window; made on first use, showing the Inbox.</summary>
        Public Function ActiveExplorer() As Explorer
            If mExplorer Is Nothing Then
                mExplorer = New Explorer(mBox, mBox.DefaultFolder(OlDefaultFolders.olFolderInbox))
                If UiState.LastWindow Is Nothing Then UiState.LastWindow = mExplorer
            End If
            Return mExplorer
        End Function

        ''' <summary>The window of the item displayed last that is still open, or Nothing.</summary>
        Public Function ActiveInspector() As Inspector
            Return UiState.OpenInspectors.LastOrDefault()
        End Function

        ''' <summary>The explorer or inspector that was activated last.</summary>
        Public Function ActiveWindow() As Object
            If TypeOf UiState.LastWindow Is Inspector AndAlso Not UiState.OpenInspectors.Contains(DirectCast(UiState.LastWindow, Inspector)) Then UiState.LastWindow = Nothing
            If UiState.LastWindow Is Nothing Then UiState.LastWindow = ActiveExplorer()
            Return UiState.LastWindow
        End Function

        ''' <summary>A new, unsaved item; Save puts it in the default folder of its kind.</summary>
        Public Function CreateItem(ByVal ItemType As OlItemType) As Object
            Dim item = OutlookItem.ForType(ItemType, OlItemType.olMailItem)
            item.mBox = mBox
            Return item
        End Function

        ''' <summary>Closes the item windows and the explorer, which raises its Close event.</summary>
        Public Sub Quit()
            For Each insp In UiState.OpenInspectors.ToList()
                insp.Close(OlInspectorClose.olDiscard)
            Next
            If mExplorer IsNot Nothing Then
                Dim exp = mExplorer
                mExplorer = Nothing
                If UiState.LastWindow Is exp Then UiState.LastWindow = Nothing
                exp.RaiseClose()
            End If
        End Sub
    End Class

    ''' <summary>Item windows and the active window, shared by every Application of the process as
    ''' Outlook has one user interface.</summary>
    Friend NotInheritable Class UiState
        Friend Shared ReadOnly OpenInspectors As New List(Of Inspector)
        Friend Shared LastWindow As Object
    End Class

    ''' <summary>The MAPI session: stores, default folders and look-ups by EntryID.</summary>
    Public Class [NameSpace]
        Private ReadOnly mBox As Mailbox

        Friend Sub New(ByVal box As Mailbox)
            mBox = box
        End Sub

        ''' <summary>The root folder of each store.</summary>
        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(mBox, Nothing)
            End Get
        End Property

        ''' <summary>The mailbox owner, from the file's UserName and UserAddress.</summary>
        Public ReadOnly Property CurrentUser As Recipient
            Get
                Return New Recipient(mBox, mBox.UserName, mBox.UserAddress, OlMailRecipientType.olOriginator)
            End Get
        End Property

        ''' <summary>The folder of that kind in the default store; made if the file lacks it.</summary>
        Public Function GetDefaultFolder(ByVal FolderType As OlDefaultFolders) As MAPIFolder
            mBox.Sync()
            Return mBox.DefaultFolder(FolderType)
        End Function

        ''' <summary>The folder with that EntryID, or Nothing when there is none (the callers test
        ''' for Nothing; Outlook itself would raise an error).</summary>
        Public Function GetFolderFromID(ByVal EntryIDFolder As String, Optional ByVal EntryIDStore As Object = Nothing) As MAPIFolder
            Return mBox.FindFolder(EntryIDFolder)
        End Function

        ''' <summary>The saved item with that EntryID, or Nothing when there is none.</summary>
        Public Function GetItemFromID(ByVal EntryIDItem As String, Optional ByVal EntryIDStore As Object = Nothing) As Object
            Return mBox.FindItem(EntryIDItem)
        End Function
    End Class

    ''' <summary>The main window's state: the folder shown and the items selected in it. The host
    ''' program draws it and calls the members below as the person works.</summary>
    Public Class Explorer
        Private ReadOnly mBox As Mailbox
        Private mFolder As MAPIFolder

        Public Event FolderSwitch()
        Public Event SelectionChange()
        Public Event Close()

        Friend Sub New(ByVal box As Mailbox, ByVal folder As MAPIFolder)
            mBox = box
            mFolder = folder
            Selection = New Selection(box, Me)
            Session = box.Session
        End Sub

        Public ReadOnly Property Selection As Selection
        Public ReadOnly Property Session As [NameSpace]
        Public ReadOnly Property CommandBars As New Microsoft.Office.Core.CommandBars()

        ''' <summary>Setting it shows another folder: the selection is cleared and FolderSwitch is
        ''' raised (then SelectionChange if something had been selected).</summary>
        Public Property CurrentFolder As MAPIFolder
            Get
                Return mFolder
            End Get
            Set(ByVal value As MAPIFolder)
                If value Is Nothing Then Throw New ArgumentNullException(NameOf(value))
                Dim hadSelection = Selection.Picked.Count > 0
                mFolder = value
                Selection.Picked.Clear()
                RaiseEvent FolderSwitch()
                If hadSelection Then RaiseEvent SelectionChange()
            End Set
        End Property

        ''' <summary>Selects an item of the current folder and raises SelectionChange.</summary>
        Public Sub AddToSelection(ByVal Item As Object)
            Dim it = TryCast(Item, OutlookItem)
            If it Is Nothing OrElse it.mFolder IsNot mFolder Then Throw New ArgumentException("Only an item of the current folder can be selected.", NameOf(Item))
            If Not Selection.Picked.Contains(it) Then Selection.Picked.Add(it)
            RaiseEvent SelectionChange()
        End Sub

        Public Sub RemoveFromSelection(ByVal Item As Object)
            If Selection.Picked.Remove(TryCast(Item, OutlookItem)) Then RaiseEvent SelectionChange()
        End Sub

        Public Sub ClearSelection()
            Selection.Picked.Clear()
            RaiseEvent SelectionChange()
        End Sub

        Public Sub SelectAllItems()
            Selection.Picked.Clear()
            If mFolder IsNot Nothing Then Selection.Picked.AddRange(mFolder.Items.Cast(Of OutlookItem)())
            RaiseEvent SelectionChange()
        End Sub

        ''' <summary>Makes this the active window (Application.ActiveWindow).</summary>
        Public Sub Activate()
            UiState.LastWindow = Me
        End Sub

        Public Sub RaiseFolderSwitch()
            RaiseEvent FolderSwitch()
        End Sub

        Public Sub RaiseSelectionChange()
            RaiseEvent SelectionChange()
        End Sub

        Public Sub RaiseClose()
            RaiseEvent Close()
        End Sub
    End Class

    ''' <summary>The window of one item, opened by the item's Display.</summary>
    Public Class Inspector
        Private mForm As ItemWindow

        Friend Sub New(ByVal item As OutlookItem)
            CurrentItem = item
        End Sub

        Public ReadOnly Property CurrentItem As Object

        ''' <summary>Shows the item's fields; Modal True waits until the window is closed.</summary>
        Friend Sub Display(ByVal Modal As Object)
            If mForm Is Nothing OrElse mForm.IsDisposed Then
                mForm = New ItemWindow(DirectCast(CurrentItem, OutlookItem))
                AddHandler mForm.FormClosed, Sub(s, e) Closed()
                AddHandler mForm.Activated, Sub(s, e) Activate()
            End If
            If Not UiState.OpenInspectors.Contains(Me) Then UiState.OpenInspectors.Add(Me)
            Activate()
            If Modal IsNot Nothing AndAlso Not TypeOf Modal Is System.Reflection.Missing AndAlso Convert.ToBoolean(Modal) Then
                If Not mForm.Visible Then mForm.ShowDialog()
            Else
                mForm.Show()
                mForm.BringToFront()
            End If
        End Sub

        Friend Sub Activate()
            UiState.OpenInspectors.Remove(Me)
            UiState.OpenInspectors.Add(Me)
            UiState.LastWindow = Me
        End Sub

        Public Sub Close(ByVal SaveMode As OlInspectorClose)
            If SaveMode = OlInspectorClose.olSave Then DirectCast(CurrentItem, OutlookItem).Save()
            If mForm IsNot Nothing AndAlso Not mForm.IsDisposed Then mForm.Close()
            Closed()
        End Sub

        Private Sub Closed()
            UiState.OpenInspectors.Remove(Me)
            If UiState.LastWindow Is Me Then UiState.LastWindow = Nothing
            DirectCast(CurrentItem, OutlookItem).mInspector = Nothing
        End Sub
    End Class

    ''' <summary>A folder of the mailbox. Every folder is made as a Folder.</summary>
    Public Class MAPIFolder
        Friend ReadOnly mBox As Mailbox
        Friend mEntryID As String = ""
        Friend mName As String = ""
        Friend mStoreID As String = ""
        Friend mAddressBookName As String = ""
        Friend ItemType As OlItemType
        Friend Special As Integer        ' an OlDefaultFolders value, 0 for an ordinary folder
        Friend ParentFolder As MAPIFolder
        Friend SubFolders As New List(Of MAPIFolder)
        Friend ItemList As New List(Of OutlookItem)

        Friend Sub New(ByVal box As Mailbox)
            mBox = box
        End Sub

        Public ReadOnly Property EntryID As String
            Get
                Return mEntryID
            End Get
        End Property

        ''' <summary>Renaming rewrites the mailbox file.</summary>
        Public Property Name As String
            Get
                Return mName
            End Get
            Set(ByVal value As String)
                mName = If(value, "")
                mBox.Write()
            End Set
        End Property

        Friend ReadOnly Property Root As MAPIFolder
            Get
                Return If(ParentFolder Is Nothing, Me, ParentFolder.Root)
            End Get
        End Property

        Public ReadOnly Property StoreID As String
            Get
                Return Root.mStoreID
            End Get
        End Property

        Public ReadOnly Property DefaultItemType As OlItemType
            Get
                Return ItemType
            End Get
        End Property

        Public ReadOnly Property Items As Items
            Get
                Return New Items(mBox, Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(mBox, Me)
            End Get
        End Property

        ''' <summary>For example \\Personal Folders\Contacts\Friends.</summary>
        Public ReadOnly Property FolderPath As String
            Get
                Return If(ParentFolder Is Nothing, "\\" & mName, ParentFolder.FolderPath & "\" & mName)
            End Get
        End Property

        Public ReadOnly Property FullFolderPath As String
            Get
                Return FolderPath
            End Get
        End Property

        ''' <summary>The name the folder has in the address book; the folder name unless set.</summary>
        Public Property AddressBookName As String
            Get
                Return If(mAddressBookName = "", mName, mAddressBookName)
            End Get
            Set(ByVal value As String)
                mAddressBookName = If(value, "")
                mBox.Write()
            End Set
        End Property

        ''' <summary>A snapshot of the folder's items that match Filter, with the default columns
        ''' EntryID, Subject, CreationTime, LastModificationTime and MessageClass.</summary>
        Public Function GetTable(Optional ByVal Filter As Object = Nothing, Optional ByVal TableContents As Object = Nothing) As Table
            mBox.Sync()
            Dim text = If(Filter Is Nothing OrElse TypeOf Filter Is System.Reflection.Missing, "", CStr(Filter))
            Dim condition = ItemFilter.Parse(text)
            Dim hidden = TableContents IsNot Nothing AndAlso Not TypeOf TableContents Is System.Reflection.Missing AndAlso
                Convert.ToInt32(TableContents) = OlTableContents.olHiddenItems
            Dim rows As New List(Of OutlookItem)
            ' The mailbox holds no hidden items, so a table of hidden items is empty.
            If Not hidden Then rows.AddRange(ItemList.Where(Function(i) condition Is Nothing OrElse condition.Matches(i)))
            Return New Table(rows)
        End Function
    End Class

    Public Class Folder
        Inherits MAPIFolder

        Friend Sub New(ByVal box As Mailbox)
            MyBase.New(box)
        End Sub
    End Class

    ''' <summary>The sub-folders of a folder, or the stores' root folders.</summary>
    Public Class Folders
        Implements IEnumerable
        Private ReadOnly mBox As Mailbox
        Private ReadOnly mOwner As MAPIFolder

        Friend Sub New(ByVal box As Mailbox, ByVal owner As MAPIFolder)
            mBox = box
            mOwner = owner
        End Sub

        Private Function List() As List(Of MAPIFolder)
            mBox.Sync()
            Return If(mOwner Is Nothing, mBox.Stores, mOwner.SubFolders)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return List().Count
            End Get
        End Property

        ''' <summary>By 1-based position or by name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As MAPIFolder
            Get
                Dim folders = List()
                If TypeOf Index Is String Then
                    Dim found = folders.FirstOrDefault(Function(f) String.Equals(f.mName, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If found Is Nothing Then Throw New COMException("The attempted operation failed. An object could not be found.")
                    Return found
                End If
                Dim n = Convert.ToInt32(Index)
                If n < 1 OrElse n > folders.Count Then Throw New IndexOutOfRangeException("Array index out of bounds.")
                Return folders(n - 1)
            End Get
        End Property

        ''' <summary>Adds a sub-folder. Type is an OlDefaultFolders value giving the kind of items
        ''' (olFolderContacts makes a contact folder); without it the parent's kind is used.</summary>
        Public Function Add(ByVal Name As String, Optional ByVal Type As Object = Nothing) As MAPIFolder
            If mOwner Is Nothing Then Throw New COMException("A store cannot be added through Folders.Add.")
            If String.IsNullOrWhiteSpace(Name) Then Throw New ArgumentException("A folder needs a name.", NameOf(Name))
            If mOwner.SubFolders.Any(Function(s) String.Equals(s.mName, Name, StringComparison.OrdinalIgnoreCase)) Then
                Throw New COMException("Cannot create the folder. A folder named """ & Name & """ already exists.")
            End If
            Dim kind = mOwner.ItemType
            If Type IsNot Nothing AndAlso Not TypeOf Type Is System.Reflection.Missing Then kind = Mailbox.ItemTypeOf(Convert.ToInt32(Type))
            Dim added = mBox.NewFolder(mOwner, Name, kind, 0)
            mBox.Write()
            Return added
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List().ToList().GetEnumerator()
        End Function

        ''' <summary>Outlook's interop lets a Folders object be assigned to a MAPIFolder variable,
        ''' and fails at run time; so does this.</summary>
        Public Shared Narrowing Operator CType(ByVal value As Folders) As MAPIFolder
            If value Is Nothing Then Return Nothing
            Throw New InvalidCastException("A Folders collection is not a MAPIFolder.")
        End Operator
    End Class

    ''' <summary>The items of a folder, optionally restricted by filters. Count and Item read the
    ''' folder as saved; For Each walks a snapshot, so items may be saved or moved meanwhile.</summary>
    Public Class Items
        Implements IEnumerable
        Friend ReadOnly mBox As Mailbox
        Private ReadOnly mFolder As MAPIFolder
        Private ReadOnly mFilters As List(Of ItemFilter)
        Private mCache As List(Of OutlookItem)
        Private mCacheVersion As Integer = -1
        Private mFind As ItemFilter
        Private mFindPosition As Integer

        Friend Sub New(ByVal box As Mailbox, ByVal folder As MAPIFolder, ByVal filters As List(Of ItemFilter))
            mBox = box
            mFolder = folder
            mFilters = If(filters, New List(Of ItemFilter))
        End Sub

        Friend Overridable Function Source() As List(Of OutlookItem)
            mBox.Sync()
            If mCache Is Nothing OrElse mCacheVersion <> mBox.Version Then
                mCache = mFolder.ItemList.Where(Function(i) mFilters.All(Function(f) f.Matches(i))).ToList()
                mCacheVersion = mBox.Version
            End If
            Return mCache
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Source().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                Dim list = Source()
                Dim n = Convert.ToInt32(Index)
                If n < 1 OrElse n > list.Count Then Throw New IndexOutOfRangeException("Array index out of bounds.")
                Return list(n - 1)
            End Get
        End Property

        ''' <summary>A new, unsaved item for this folder; Save stores it here. Type is an OlItemType
        ''' or a message class; without it the folder's kind is used.</summary>
        Public Function Add(Optional ByVal Type As Object = Nothing) As Object
            If mFolder Is Nothing Then Throw New NotSupportedException("Items cannot be added to a selection.")
            Dim item = OutlookItem.ForType(Type, mFolder.ItemType)
            item.mBox = mBox
            item.mTarget = mFolder
            Return item
        End Function

        ''' <summary>The items that also match Filter, e.g. "[Email1Address] = 'a@b.com' OR
        ''' [ReceivedTime] >= '3/1/2025'".</summary>
        Public Function Restrict(ByVal Filter As String) As Items
            Dim filters As New List(Of ItemFilter)(mFilters)
            Dim condition = ItemFilter.Parse(Filter)
            If condition IsNot Nothing Then filters.Add(condition)
            Return New Items(mBox, mFolder, filters)
        End Function

        ''' <summary>The first item matching Filter, or Nothing; FindNext goes on from there.</summary>
        Public Function Find(ByVal Filter As String) As Object
            mFind = ItemFilter.Parse(Filter)
            mFindPosition = 0
            Return FindNext()
        End Function

        Public Function FindNext() As Object
            Dim list = Source()
            While mFindPosition < list.Count
                Dim candidate = list(mFindPosition)
                mFindPosition += 1
                If mFind Is Nothing OrElse mFind.Matches(candidate) Then Return candidate
            End While
            Return Nothing
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Source().ToList().GetEnumerator()
        End Function
    End Class

    ''' <summary>The items selected in an explorer; it can stand wherever Items is expected.</summary>
    Public Class Selection
        Inherits Items
        Friend ReadOnly Picked As New List(Of OutlookItem)
        Private ReadOnly mExplorer As Explorer

        Friend Sub New(ByVal box As Mailbox, ByVal owner As Explorer)
            MyBase.New(box, Nothing, Nothing)
            mExplorer = owner
        End Sub

        ' Items moved or deleted since they were selected drop out of the selection.
        Friend Overrides Function Source() As List(Of OutlookItem)
            mBox.Sync()
            Picked.RemoveAll(Function(i) i.mFolder Is Nothing OrElse i.mFolder IsNot mExplorer.CurrentFolder)
            Return Picked.ToList()
        End Function
    End Class

    ''' <summary>Rows of item properties, read with GetNextRow until EndOfTable.</summary>
    Public Class Table
        Private ReadOnly mRows As List(Of OutlookItem)
        Private mPosition As Integer

        Friend Sub New(ByVal rows As List(Of OutlookItem))
            mRows = rows
            For Each name In {"EntryID", "Subject", "CreationTime", "LastModificationTime", "MessageClass"}
                Columns.Add(name)
            Next
        End Sub

        Public ReadOnly Property Columns As New Columns()

        Public ReadOnly Property EndOfTable As Boolean
            Get
                Return mPosition >= mRows.Count
            End Get
        End Property

        ''' <summary>The next row with the values of the current columns, or Nothing at the end.</summary>
        Public Function GetNextRow() As Row
            If EndOfTable Then Return Nothing
            Dim item = mRows(mPosition)
            mPosition += 1
            Dim names = Columns.Names.ToList()
            Return New Row(names, names.Select(Function(n) item.GetPropertyValue(n)).ToArray())
        End Function

        Public Function GetRowCount() As Integer
            Return mRows.Count
        End Function
    End Class

    Public Class Columns
        Friend ReadOnly Names As New List(Of String)

        Friend Sub New()
        End Sub

        ''' <summary>Adds a column by property name; a column already present is kept once.</summary>
        Public Function Add(ByVal Name As String) As Column
            If Not Names.Any(Function(n) String.Equals(n, Name, StringComparison.OrdinalIgnoreCase)) Then Names.Add(Name)
            Return New Column(Name)
        End Function

        Public Sub RemoveAll()
            Names.Clear()
        End Sub
    End Class

    Public Class Column
        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
    End Class

    Public Class Row
        Private ReadOnly mNames As List(Of String)
        Private ReadOnly mValues As Object()

        Friend Sub New(ByVal names As List(Of String), ByVal values As Object())
            mNames = names
            mValues = values
        End Sub

        ''' <summary>By 1-based column position or by column name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                If TypeOf Index Is String Then
                    Dim i = mNames.FindIndex(Function(n) String.Equals(n, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If i < 0 Then Throw New ArgumentException("The table has no column """ & CStr(Index) & """.")
                    Return mValues(i)
                End If
                Dim k = Convert.ToInt32(Index)
                If k < 1 OrElse k > mValues.Length Then Throw New IndexOutOfRangeException("Array index out of bounds.")
                Return mValues(k - 1)
            End Get
        End Property

        Public Function GetValues() As Object()
            Return DirectCast(mValues.Clone(), Object())
        End Function
    End Class

End Namespace
