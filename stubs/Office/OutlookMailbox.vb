' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook), used because Outlook
' cannot run here; it holds a real mailbox in one XML file whose format Outlook.vb describes.
' This file reads and writes that file, finds folders and items by EntryID, reads item
' properties by name, and evaluates the filters given to Items.Restrict, Items.Find and GetTable.
Option Strict On

Imports System.Globalization
Imports System.Reflection
Imports System.Xml
Imports System.Xml.Linq

Namespace Microsoft.Office.Interop.Outlook

    ''' <summary>The mailbox file of this process, shared by all its Application objects.</summary>
    Friend NotInheritable Class Mailbox
        Private Shared ReadOnly Opened As New Dictionary(Of String, Mailbox)
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Friend ReadOnly Path As String
        Friend Session As [NameSpace]
        Friend Stores As New List(Of MAPIFolder)
        Friend UserName As String = Environment.UserName
        Friend UserAddress As String = Environment.UserName & "@localhost"
        ''' <summary>Goes up on every change, so collections know to read again.</summary>
        Friend Version As Integer
        Private mStamp As String = ""
        Private mFilledIn As Boolean
        Private mIndexVersion As Integer = -1
        Private mFolderIndex As New Dictionary(Of String, MAPIFolder)(StringComparer.OrdinalIgnoreCase)
        Private mItemIndex As New Dictionary(Of String, OutlookItem)(StringComparer.OrdinalIgnoreCase)

        ' Standard names and item kinds of the default folders.
        Private Shared ReadOnly Standard As New Dictionary(Of OlDefaultFolders, String) From {
            {OlDefaultFolders.olFolderDeletedItems, "Deleted Items"}, {OlDefaultFolders.olFolderOutbox, "Outbox"},
            {OlDefaultFolders.olFolderSentMail, "Sent Items"}, {OlDefaultFolders.olFolderInbox, "Inbox"},
            {OlDefaultFolders.olFolderCalendar, "Calendar"}, {OlDefaultFolders.olFolderContacts, "Contacts"},
            {OlDefaultFolders.olFolderJournal, "Journal"}, {OlDefaultFolders.olFolderNotes, "Notes"},
            {OlDefaultFolders.olFolderTasks, "Tasks"}, {OlDefaultFolders.olFolderDrafts, "Drafts"},
            {OlDefaultFolders.olFolderJunk, "Junk E-mail"}}

        Private Sub New(ByVal path As String)
            Me.Path = path
        End Sub

        ''' <summary>OUTLOOK_STUB_MAILBOX, else ApplicationData/OutlookStub/mailbox.xml.</summary>
        Friend Shared Function FilePath() As String
            Dim p = Environment.GetEnvironmentVariable("OUTLOOK_STUB_MAILBOX")
            If String.IsNullOrEmpty(p) Then p = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "OutlookStub", "mailbox.xml")
            Return IO.Path.GetFullPath(p)
        End Function

        Friend Shared Function Open() As Mailbox
            Dim p = FilePath()
            SyncLock Opened
                Dim box As Mailbox = Nothing
                If Not Opened.TryGetValue(p, box) Then
                    box = New Mailbox(p)
                    box.Session = New [NameSpace](box)
                    Opened(p) = box
                End If
                box.Sync()
                Return box
            End SyncLock
        End Function

        Friend Shared Function NewId() As String
            Return Guid.NewGuid().ToString("N").ToUpperInvariant()
        End Function

        ''' <summary>Reads the file again when another process has rewritten it since this one
        ''' last read or wrote it; makes it when it is missing. Folder and item objects already
        ''' handed out stay valid and take the new values.</summary>
        Friend Sub Sync()
            If Not IO.File.Exists(Path) Then
                If Stores.Count = 0 Then CreateDefault()
                Write()
                Return
            End If
            Dim stamp = FileStamp()
            If stamp = mStamp Then Return
            Try
                mFilledIn = False
                ReadDocument(XDocument.Load(Path))
            Catch ex As Exception When TypeOf ex Is XmlException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is FormatException
                Throw New InvalidOperationException("The mailbox file " & Path & " cannot be read: " & ex.Message, ex)
            End Try
            mStamp = stamp
            If Stores.Count = 0 Then CreateDefault() : mFilledIn = True
            If mFilledIn Then Write()
        End Sub

        Private Function FileStamp() As String
            Dim fi As New IO.FileInfo(Path)
            Return fi.LastWriteTimeUtc.Ticks.ToString(Inv) & ":" & fi.Length.ToString(Inv)
        End Function

        ''' <summary>Writes the whole mailbox: to a temporary file first, then renamed over the
        ''' old one, so another process never reads half a file.</summary>
        Friend Sub Write()
            Version += 1
            Dim root As New XElement("Mailbox", New XAttribute("UserName", UserName), New XAttribute("UserAddress", UserAddress))
            For Each s In Stores
                root.Add(FolderXml(s))
            Next
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Path))
            Dim tmp = Path & "." & Diagnostics.Process.GetCurrentProcess().Id.ToString(Inv) & ".tmp"
            Dim settings As New XmlWriterSettings With {.Indent = True, .NewLineHandling = NewLineHandling.Entitize, .Encoding = New Text.UTF8Encoding(False)}
            Using w = XmlWriter.Create(tmp, settings)
                Call New XDocument(root).Save(w)
            End Using
            If IO.File.Exists(Path) Then
                IO.File.Replace(tmp, Path, Nothing)
            Else
                IO.File.Move(tmp, Path)
            End If
            mStamp = FileStamp()
        End Sub

        Private Sub CreateDefault()
            Dim root = NewFolder(Nothing, "Personal Folders", OlItemType.olMailItem, 0)
            For Each kind In {OlDefaultFolders.olFolderInbox, OlDefaultFolders.olFolderOutbox, OlDefaultFolders.olFolderSentMail,
                              OlDefaultFolders.olFolderDeletedItems, OlDefaultFolders.olFolderContacts, OlDefaultFolders.olFolderDrafts}
                NewFolder(root, Standard(kind), KindOf(kind), kind)
            Next
            Stores = New List(Of MAPIFolder) From {root}
        End Sub

        ''' <summary>A new folder under parent (a new store when parent is Nothing).</summary>
        Friend Function NewFolder(ByVal parent As MAPIFolder, ByVal name As String, ByVal kind As OlItemType, ByVal special As Integer) As MAPIFolder
            Dim f As New Folder(Me) With {.mEntryID = NewId(), .mName = name, .ItemType = kind, .Special = special, .ParentFolder = parent}
            If parent Is Nothing Then f.mStoreID = NewId() Else parent.SubFolders.Add(f)
            Return f
        End Function

        ''' <summary>The kind of items a folder made with Folders.Add(name, type) holds.</summary>
        Friend Shared Function ItemTypeOf(ByVal folderType As Integer) As OlItemType
            Return KindOf(CType(folderType, OlDefaultFolders))
        End Function

        Private Shared Function KindOf(ByVal kind As OlDefaultFolders) As OlItemType
            Select Case kind
                Case OlDefaultFolders.olFolderContacts : Return OlItemType.olContactItem
                Case OlDefaultFolders.olFolderCalendar : Return OlItemType.olAppointmentItem
                Case OlDefaultFolders.olFolderTasks : Return OlItemType.olTaskItem
                Case OlDefaultFolders.olFolderNotes : Return OlItemType.olNoteItem
                Case OlDefaultFolders.olFolderJournal : Return OlItemType.olJournalItem
                Case Else : Return OlItemType.olMailItem
            End Select
        End Function

        ''' <summary>The default folder of that kind in the default (first) store; one the file
        ''' lacks is made under the store's root and written.</summary>
        Friend Function DefaultFolder(ByVal kind As OlDefaultFolders) As MAPIFolder
            If Stores.Count = 0 Then CreateDefault()
            Dim f = FindSpecial(Stores(0), kind)
            If f Is Nothing Then
                If Not Standard.ContainsKey(kind) Then Throw New ArgumentException("Unknown default folder " & CInt(kind).ToString(Inv) & ".")
                f = NewFolder(Stores(0), Standard(kind), KindOf(kind), kind)
                Write()
            End If
            Return f
        End Function

        Friend Function FindSpecial(ByVal folder As MAPIFolder, ByVal kind As OlDefaultFolders) As MAPIFolder
            If folder.Special = kind Then Return folder
            For Each s In folder.SubFolders
                Dim found = FindSpecial(s, kind)
                If found IsNot Nothing Then Return found
            Next
            Return Nothing
        End Function

        Friend Function FindFolder(ByVal id As String) As MAPIFolder
            Sync()
            EnsureIndex()
            Dim f As MAPIFolder = Nothing
            If id IsNot Nothing Then mFolderIndex.TryGetValue(id.Trim(), f)
            Return f
        End Function

        Friend Function FindItem(ByVal id As String) As OutlookItem
            Sync()
            EnsureIndex()
            Dim item As OutlookItem = Nothing
            If id IsNot Nothing Then mItemIndex.TryGetValue(id.Trim(), item)
            Return item
        End Function

        Friend Function AllItems() As IEnumerable(Of OutlookItem)
            Sync()
            EnsureIndex()
            Return mItemIndex.Values.ToList()
        End Function

        Private Sub EnsureIndex()
            If mIndexVersion = Version Then Return
            mFolderIndex.Clear()
            mItemIndex.Clear()
            For Each s In Stores
                IndexFolder(s)
            Next
            mIndexVersion = Version
        End Sub

        Private Sub IndexFolder(ByVal f As MAPIFolder)
            mFolderIndex(f.mEntryID) = f
            For Each item In f.ItemList
                mItemIndex(item.mEntryID) = item
            Next
            For Each s In f.SubFolders
                IndexFolder(s)
            Next
        End Sub

        ' ---- reading the file ----

        Private Sub ReadDocument(ByVal doc As XDocument)
            Dim root = doc.Root
            If root Is Nothing OrElse root.Name.LocalName <> "Mailbox" Then Throw New InvalidOperationException("The mailbox file " & Path & " has no <Mailbox> element.")
            UserName = If(Attr(root, "UserName"), UserName)
            UserAddress = If(Attr(root, "UserAddress"), UserAddress)
            EnsureIndex()
            Dim oldFolders = mFolderIndex, oldItems = mItemIndex
            mFolderIndex = New Dictionary(Of String, MAPIFolder)(StringComparer.OrdinalIgnoreCase)
            mItemIndex = New Dictionary(Of String, OutlookItem)(StringComparer.OrdinalIgnoreCase)
            Stores = root.Elements("Store").Select(Function(e) ReadFolder(e, Nothing, oldFolders, oldItems)).ToList()
            Version += 1
            ' Items the other process removed are gone here too: saving them again fails.
            EnsureIndex()
            For Each kv In oldItems
                Dim now As OutlookItem = Nothing
                If Not mItemIndex.TryGetValue(kv.Key, now) OrElse now IsNot kv.Value Then
                    kv.Value.mFolder = Nothing
                    kv.Value.mDeleted = True
                End If
            Next
        End Sub

        Private Function ReadFolder(ByVal e As XElement, ByVal parent As MAPIFolder, ByVal oldFolders As Dictionary(Of String, MAPIFolder), ByVal oldItems As Dictionary(Of String, OutlookItem)) As MAPIFolder
            Dim id = IdOf(e, "EntryID")
            Dim f As MAPIFolder = Nothing
            If Not oldFolders.TryGetValue(id, f) Then f = New Folder(Me)
            f.mEntryID = id
            f.mName = If(Attr(e, "Name"), If(parent Is Nothing, "Personal Folders", "New Folder"))
            f.ParentFolder = parent
            f.mAddressBookName = If(Attr(e, "AddressBookName"), "")
            f.Special = 0
            Dim special = Attr(e, "DefaultFolder")
            If special IsNot Nothing Then
                If Not special.StartsWith("olFolder", StringComparison.OrdinalIgnoreCase) AndAlso Not Char.IsDigit(special(0)) Then special = "olFolder" & special
                f.Special = CInt(DirectCast([Enum].Parse(GetType(OlDefaultFolders), special, True), OlDefaultFolders))
            End If
            Dim kind = Attr(e, "DefaultItemType")
            If kind IsNot Nothing Then
                f.ItemType = DirectCast([Enum].Parse(GetType(OlItemType), kind, True), OlItemType)
            ElseIf f.Special <> 0 Then
                f.ItemType = KindOf(CType(f.Special, OlDefaultFolders))
            Else
                f.ItemType = If(parent Is Nothing, OlItemType.olMailItem, parent.ItemType)
            End If
            If parent Is Nothing Then f.mStoreID = IdOf(e, "StoreID")
            Dim subFolders As New List(Of MAPIFolder), items As New List(Of OutlookItem)
            For Each c In e.Elements()
                If c.Name.LocalName = "Folder" Then subFolders.Add(ReadFolder(c, f, oldFolders, oldItems))
                If c.Name.LocalName = "Item" Then items.Add(ReadItem(c, f, oldItems))
            Next
            f.SubFolders = subFolders
            f.ItemList = items
            Return f
        End Function

        Private Function ReadItem(ByVal e As XElement, ByVal folder As MAPIFolder, ByVal oldItems As Dictionary(Of String, OutlookItem)) As OutlookItem
            Dim id = IdOf(e, "EntryID")
            Dim messageClass = If(Attr(e, "Class"), "IPM.Note")
            Dim fresh = OutlookItem.ForClass(messageClass)
            Dim item As OutlookItem = Nothing
            ' An item already handed out keeps its identity and takes the values from the file.
            If Not oldItems.TryGetValue(id, item) OrElse item.GetType() IsNot fresh.GetType() Then item = fresh
            Dim map = PropertyMap.For(item.GetType())
            For Each p In map.Persisted
                p.SetValue(item, p.GetValue(map.Prototype, Nothing), Nothing)
            Next
            item.Extra.Clear()
            item.UserProps.Clear()
            item.Recips.Clear()
            item.mCreated = OutlookItem.NoDate
            item.mModified = OutlookItem.NoDate
            item.MessageClass = messageClass
            item.mBox = Me
            item.mEntryID = id
            item.mFolder = folder
            item.mTarget = Nothing
            item.mDeleted = False
            For Each a In e.Attributes()
                If a.Name.LocalName <> "Class" AndAlso a.Name.LocalName <> "EntryID" Then SetField(item, map, a.Name.LocalName, a.Value)
            Next
            For Each c In e.Elements()
                Select Case c.Name.LocalName
                    Case "UserProperty"
                        Dim type = DirectCast([Enum].Parse(GetType(OlUserPropertyType), If(Attr(c, "Type"), "olText"), True), OlUserPropertyType)
                        item.UserProps.Add(New UserProperty(If(Attr(c, "Name"), ""), type, c.Value))
                    Case "Recipient"
                        Dim type = DirectCast([Enum].Parse(GetType(OlMailRecipientType), If(Attr(c, "Type"), "olTo"), True), OlMailRecipientType)
                        item.Recips.Add(New Recipient(Me, Attr(c, "Name"), Attr(c, "Address"), type))
                    Case Else
                        SetField(item, map, c.Name.LocalName, c.Value)
                End Select
            Next
            ' An item written by hand without times counts as made when first read.
            If item.mCreated = OutlookItem.NoDate OrElse item.mModified = OutlookItem.NoDate Then
                Dim now = Date.Now
                If item.mCreated = OutlookItem.NoDate Then item.mCreated = If(item.mModified <> OutlookItem.NoDate, item.mModified, now.AddTicks(-(now.Ticks Mod TimeSpan.TicksPerSecond)))
                If item.mModified = OutlookItem.NoDate Then item.mModified = item.mCreated
                mFilledIn = True
            End If
            Return item
        End Function

        Private Shared Sub SetField(ByVal item As OutlookItem, ByVal map As PropertyMap, ByVal name As String, ByVal text As String)
            Dim p As PropertyInfo = Nothing
            If name = "CreationTime" Then
                item.mCreated = ParseDate(text)
            ElseIf name = "LastModificationTime" Then
                item.mModified = ParseDate(text)
            ElseIf map.Writable.TryGetValue(name, p) Then
                p.SetValue(item, FromText(text, p.PropertyType), Nothing)
            Else
                item.Extra(name) = text
            End If
        End Sub

        Private Shared Function Attr(ByVal e As XElement, ByVal name As String) As String
            Dim a = e.Attribute(name)
            Return If(a Is Nothing, Nothing, a.Value)
        End Function

        Private Function IdOf(ByVal e As XElement, ByVal name As String) As String
            Dim id = Attr(e, name)
            If String.IsNullOrWhiteSpace(id) Then
                id = NewId()
                mFilledIn = True
            End If
            Return id.Trim()
        End Function

        ' ---- writing the file ----

        Private Function FolderXml(ByVal f As MAPIFolder) As XElement
            Dim e As New XElement(If(f.ParentFolder Is Nothing, "Store", "Folder"), New XAttribute("Name", f.mName), New XAttribute("EntryID", f.mEntryID))
            If f.ParentFolder Is Nothing Then e.Add(New XAttribute("StoreID", f.mStoreID))
            If f.Special <> 0 Then e.Add(New XAttribute("DefaultFolder", CType(f.Special, OlDefaultFolders).ToString().Substring(8)))
            e.Add(New XAttribute("DefaultItemType", f.ItemType.ToString()))
            If f.mAddressBookName <> "" Then e.Add(New XAttribute("AddressBookName", f.mAddressBookName))
            For Each item In f.ItemList
                e.Add(ItemXml(item))
            Next
            For Each s In f.SubFolders
                e.Add(FolderXml(s))
            Next
            Return e
        End Function

        ''' <summary>An item as it is kept in the file: properties that differ from a new item's.</summary>
        Friend Shared Function ItemXml(ByVal item As OutlookItem) As XElement
            Dim e As New XElement("Item", New XAttribute("Class", item.MessageClass), New XAttribute("EntryID", item.mEntryID))
            Dim map = PropertyMap.For(item.GetType())
            For Each p In map.Persisted
                Dim v = p.GetValue(item, Nothing)
                If v IsNot Nothing AndAlso Not v.Equals(p.GetValue(map.Prototype, Nothing)) Then e.Add(New XElement(p.Name, ToText(v)))
            Next
            If item.mCreated <> OutlookItem.NoDate Then e.Add(New XElement("CreationTime", ToText(item.mCreated)))
            If item.mModified <> OutlookItem.NoDate Then e.Add(New XElement("LastModificationTime", ToText(item.mModified)))
            For Each kv In item.Extra
                e.Add(New XElement(kv.Key, kv.Value))
            Next
            For Each r In item.Recips
                e.Add(New XElement("Recipient", New XAttribute("Type", CType(r.Type, OlMailRecipientType).ToString()), New XAttribute("Name", r.Name), New XAttribute("Address", r.Address)))
            Next
            For Each u In item.UserProps
                e.Add(New XElement("UserProperty", New XAttribute("Name", u.Name), New XAttribute("Type", u.Type.ToString()), ToText(u.Value)))
            Next
            Return e
        End Function

        ' ---- values as text ----

        Friend Shared Function ToText(ByVal v As Object) As String
            If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-ddTHH:mm:ss", Inv)
            If TypeOf v Is Boolean Then Return If(CBool(v), "true", "false")
            Return Convert.ToString(v, Inv)
        End Function

        Friend Shared Function FromText(ByVal text As String, ByVal t As Type) As Object
            If t Is GetType(String) Then
                ' Outlook keeps line breaks as CR LF; a hand-written file may have LF only.
                If text.Contains(vbLf) AndAlso Not text.Contains(vbCr) Then Return text.Replace(vbLf, vbCrLf)
                Return text
            End If
            If t Is GetType(Date) Then Return ParseDate(text)
            If t Is GetType(Boolean) Then Return ParseBool(text)
            If t.IsEnum Then Return [Enum].Parse(t, text.Trim(), True)
            Return Convert.ChangeType(text.Trim(), t, Inv)
        End Function

        Friend Shared Function ParseDate(ByVal text As String) As Date
            Dim d As Date
            If Date.TryParse(text, Inv, DateTimeStyles.None, d) OrElse Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            Throw New FormatException("""" & text & """ is not a date.")
        End Function

        Friend Shared Function ParseBool(ByVal text As String) As Boolean
            Dim t = text.Trim().ToLowerInvariant()
            Return t = "true" OrElse t = "1" OrElse t = "-1" OrElse t = "yes"
        End Function
    End Class

    ''' <summary>The public properties of an item class, found by name without regard to case.</summary>
    Friend NotInheritable Class PropertyMap
        Private Shared ReadOnly Maps As New Dictionary(Of Type, PropertyMap)
        ' Worked out from other values (recipients, name parts) or kept as an attribute.
        Private Shared ReadOnly Derived As String() = {"MessageClass", "To", "CC", "BCC", "FullName"}
        Friend ReadOnly Readable As New Dictionary(Of String, PropertyInfo)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Writable As New Dictionary(Of String, PropertyInfo)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Persisted As New List(Of PropertyInfo)
        Friend ReadOnly Prototype As Object

        Private Sub New(ByVal t As Type)
            Prototype = Activator.CreateInstance(t, True)
            ' Base-class properties (Subject, Body, ...) first, so the file reads naturally.
            For Each p In t.GetProperties(BindingFlags.Public Or BindingFlags.Instance).OrderBy(Function(x) Depth(x.DeclaringType))
                If p.GetIndexParameters().Length > 0 OrElse Not p.CanRead Then Continue For
                Readable(p.Name) = p
                Dim pt = p.PropertyType
                Dim simple = pt Is GetType(String) OrElse pt Is GetType(Date) OrElse pt Is GetType(Boolean) OrElse pt.IsEnum OrElse pt.IsPrimitive OrElse pt Is GetType(Decimal)
                If simple AndAlso p.GetSetMethod() IsNot Nothing Then
                    Writable(p.Name) = p
                    If Array.IndexOf(Derived, p.Name) < 0 Then Persisted.Add(p)
                End If
            Next
        End Sub

        Private Shared Function Depth(ByVal t As Type) As Integer
            Return If(t.BaseType Is Nothing, 0, 1 + Depth(t.BaseType))
        End Function

        Friend Shared Function [For](ByVal t As Type) As PropertyMap
            SyncLock Maps
                Dim map As PropertyMap = Nothing
                If Not Maps.TryGetValue(t, map) Then
                    map = New PropertyMap(t)
                    Maps(t) = map
                End If
                Return map
            End SyncLock
        End Function
    End Class

    ''' <summary>A Restrict/Find/GetTable condition: [Property] op value, where op is = &lt;&gt; &gt;
    ''' &lt; &gt;= &lt;=, the value is quoted with ' or " (doubled inside) or bare, joined with AND,
    ''' OR, NOT and parentheses. Text compares without regard to case; dates (in the current
    ''' culture's or invariant format) to the minute. An item without the property (or with the
    ''' "none" date 4501-01-01) never matches.</summary>
    Friend NotInheritable Class ItemFilter
        Private ReadOnly mOp As String
        Private ReadOnly mLeft, mRight As ItemFilter
        Private ReadOnly mProperty, mValue As String

        Private Sub New(ByVal op As String, ByVal left As ItemFilter, ByVal right As ItemFilter, ByVal prop As String, ByVal value As String)
            mOp = op
            mLeft = left
            mRight = right
            mProperty = prop
            mValue = value
        End Sub

        ''' <summary>Nothing for an empty filter, which every item matches.</summary>
        Friend Shared Function Parse(ByVal text As String) As ItemFilter
            If String.IsNullOrWhiteSpace(text) Then Return Nothing
            If text.TrimStart().StartsWith("@SQL=", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("DASL (@SQL=) filters are not supported by this stand-in: " & text)
            End If
            Dim tokens = Tokenize(text)
            Dim pos = 0
            Dim f = ParseOr(tokens, pos, text)
            If pos < tokens.Count Then Throw Bad(text)
            Return f
        End Function

        Private Shared Function Bad(ByVal text As String) As Exception
            Return New ArgumentException("Cannot parse the condition: " & text)
        End Function

        ' [Property], 'text' or "text" (quote doubled inside), an operator, a parenthesis, a word.
        Private Shared ReadOnly TokenPattern As New Text.RegularExpressions.Regex(
            "\s*(?:\[(?<p>[^\]]*)\]|'(?<v>(?:[^']|'')*)'|""(?<w>(?:[^""]|"""")*)""|(?<o><>|>=|<=|=|<|>)|(?<b>[()])|(?<t>[^\s()=<>\[\]'""]+))\s*")

        ' Each token starts with its kind: P property, V value, O operator, K keyword, ( or ).
        Private Shared Function Tokenize(ByVal s As String) As List(Of String)
            Dim tokens As New List(Of String)
            Dim pos = 0
            While pos < s.Length AndAlso s.Substring(pos).Trim() <> ""
                Dim m = TokenPattern.Match(s, pos)
                If Not m.Success OrElse m.Index <> pos Then Throw Bad(s)
                pos += m.Length
                If m.Groups("p").Success Then
                    tokens.Add("P" & m.Groups("p").Value.Trim())
                ElseIf m.Groups("v").Success Then
                    tokens.Add("V" & m.Groups("v").Value.Replace("''", "'"))
                ElseIf m.Groups("w").Success Then
                    tokens.Add("V" & m.Groups("w").Value.Replace("""""", """"))
                ElseIf m.Groups("o").Success Then
                    tokens.Add("O" & m.Groups("o").Value)
                ElseIf m.Groups("b").Success Then
                    tokens.Add(m.Groups("b").Value)
                Else
                    Dim word = m.Groups("t").Value.ToUpperInvariant()
                    tokens.Add(If(word = "AND" OrElse word = "OR" OrElse word = "NOT", "K" & word, "V" & m.Groups("t").Value))
                End If
            End While
            Return tokens
        End Function

        Private Shared Function ParseOr(ByVal t As List(Of String), ByRef pos As Integer, ByVal text As String) As ItemFilter
            Dim f = ParseAnd(t, pos, text)
            While pos < t.Count AndAlso t(pos) = "KOR"
                pos += 1
                f = New ItemFilter("OR", f, ParseAnd(t, pos, text), Nothing, Nothing)
            End While
            Return f
        End Function

        Private Shared Function ParseAnd(ByVal t As List(Of String), ByRef pos As Integer, ByVal text As String) As ItemFilter
            Dim f = ParseTerm(t, pos, text)
            While pos < t.Count AndAlso t(pos) = "KAND"
                pos += 1
                f = New ItemFilter("AND", f, ParseTerm(t, pos, text), Nothing, Nothing)
            End While
            Return f
        End Function

        Private Shared Function ParseTerm(ByVal t As List(Of String), ByRef pos As Integer, ByVal text As String) As ItemFilter
            If pos >= t.Count Then Throw Bad(text)
            If t(pos) = "KNOT" Then
                pos += 1
                Return New ItemFilter("NOT", ParseTerm(t, pos, text), Nothing, Nothing, Nothing)
            End If
            If t(pos) = "(" Then
                pos += 1
                Dim inner = ParseOr(t, pos, text)
                If pos >= t.Count OrElse t(pos) <> ")" Then Throw Bad(text)
                pos += 1
                Return inner
            End If
            If pos + 2 >= t.Count Then Throw Bad(text)
            If Not t(pos).StartsWith("P") OrElse Not t(pos + 1).StartsWith("O") OrElse Not t(pos + 2).StartsWith("V") Then Throw Bad(text)
            Dim f = New ItemFilter(t(pos + 1).Substring(1), Nothing, Nothing, t(pos).Substring(1), t(pos + 2).Substring(1))
            pos += 3
            Return f
        End Function

        Friend Function Matches(ByVal item As OutlookItem) As Boolean
            Select Case mOp
                Case "AND" : Return mLeft.Matches(item) AndAlso mRight.Matches(item)
                Case "OR" : Return mLeft.Matches(item) OrElse mRight.Matches(item)
                Case "NOT" : Return Not mLeft.Matches(item)
            End Select
            Dim v = item.GetPropertyValue(mProperty)
            If v Is Nothing OrElse (TypeOf v Is Date AndAlso CDate(v) = OutlookItem.NoDate) Then Return False
            Dim c As Integer
            If TypeOf v Is Date Then
                Dim d As Date
                If Not Date.TryParse(mValue, CultureInfo.CurrentCulture, DateTimeStyles.None, d) AndAlso
                   Not Date.TryParse(mValue, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return False
                c = ToMinute(CDate(v)).CompareTo(ToMinute(d))
            ElseIf TypeOf v Is Boolean Then
                c = CBool(v).CompareTo(Mailbox.ParseBool(mValue))
            ElseIf TypeOf v Is String Then
                c = String.Compare(CStr(v), mValue, StringComparison.CurrentCultureIgnoreCase)
            Else
                Dim n As Double
                If Not Double.TryParse(mValue, NumberStyles.Any, CultureInfo.InvariantCulture, n) Then Return False
                c = Convert.ToDouble(v, CultureInfo.InvariantCulture).CompareTo(n)
            End If
            Select Case mOp
                Case "=" : Return c = 0
                Case "<>" : Return c <> 0
                Case ">" : Return c > 0
                Case "<" : Return c < 0
                Case ">=" : Return c >= 0
                Case "<=" : Return c <= 0
            End Select
            Return False
        End Function

        Private Shared Function ToMinute(ByVal d As Date) As Date
            Return d.AddTicks(-(d.Ticks Mod TimeSpan.TicksPerMinute))
        End Function
    End Class

End Namespace
