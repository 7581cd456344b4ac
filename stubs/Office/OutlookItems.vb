' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook), used because Outlook
' cannot run here; the mailbox it works on is a real one kept in an XML file (see Outlook.vb).
' This file holds the items: mail, contact and report items, their user
' properties and recipients, and the plain window that Display opens.
Option Strict On

Imports System.Reflection
Imports System.Runtime.InteropServices
Imports WinForms = System.Windows.Forms

Namespace Microsoft.Office.Interop.Outlook

    ''' <summary>What every item has. Property values live in the item's public properties;
    ''' filters, tables and the mailbox file read and write them by name.</summary>
    Public MustInherit Class OutlookItem
        Friend Shared ReadOnly NoDate As Date = #1/1/4501#
        Friend mBox As Mailbox
        Friend mFolder As MAPIFolder      ' where the saved item is; Nothing before the first Save
        Friend mTarget As MAPIFolder      ' where the first Save puts it (Items.Add)
        Friend mDeleted As Boolean
        Friend mEntryID As String = ""
        Friend mCreated As Date = NoDate
        Friend mModified As Date = NoDate
        Friend mInspector As Inspector
        ' Properties found in the file that this class does not model; kept and written back.
        Friend ReadOnly Extra As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly UserProps As New List(Of UserProperty)
        Friend ReadOnly Recips As New List(Of Recipient)

        Public Property MessageClass As String = "IPM"
        Public Property Subject As String = ""
        Public Property Body As String = ""
        Public Property Categories As String = ""
        Public Property Sensitivity As OlSensitivity = OlSensitivity.olNormal

        ''' <summary>Given by the first Save; "" before it.</summary>
        Public ReadOnly Property EntryID As String
            Get
                Return mEntryID
            End Get
        End Property

        Public ReadOnly Property CreationTime As Date
            Get
                Return mCreated
            End Get
        End Property

        Public ReadOnly Property LastModificationTime As Date
            Get
                Return mModified
            End Get
        End Property

        ''' <summary>The folder that holds the item (for a new item, the one Save will use).</summary>
        Public ReadOnly Property Parent As Object
            Get
                If mFolder IsNot Nothing Then Return mFolder
                If mTarget IsNot Nothing Then Return mTarget
                Return Box.DefaultFolder(HomeFolder())
            End Get
        End Property

        Public ReadOnly Property UserProperties As UserProperties
            Get
                Return New UserProperties(Me)
            End Get
        End Property

        Friend ReadOnly Property Box As Mailbox
            Get
                If mBox Is Nothing Then Throw New InvalidOperationException("The item belongs to no session.")
                Return mBox
            End Get
        End Property

        Friend Overridable ReadOnly Property Caption As String
            Get
                Return If(Subject = "", "Untitled", Subject)
            End Get
        End Property

        ''' <summary>The default folder a new item of this kind is saved in.</summary>
        Friend Overridable Function HomeFolder() As OlDefaultFolders
            Return OlDefaultFolders.olFolderDrafts
        End Function

        ''' <summary>Called by Save before the file is written.</summary>
        Friend Overridable Sub BeforeSave()
        End Sub

        ''' <summary>Stores the item (in its folder, or the default folder of its kind when new)
        ''' and rewrites the mailbox file.</summary>
        Public Sub Save()
            If mDeleted Then Throw New COMException("The item has been moved or deleted.")
            Dim stamp = Date.Now
            stamp = stamp.AddTicks(-(stamp.Ticks Mod TimeSpan.TicksPerSecond))
            If mFolder Is Nothing Then
                Dim target = If(mTarget, Box.DefaultFolder(HomeFolder()))
                mEntryID = Mailbox.NewId()
                mCreated = stamp
                target.ItemList.Add(Me)
                mFolder = target
            End If
            mModified = stamp
            BeforeSave()
            Box.Write()
        End Sub

        ''' <summary>Moves the item to Deleted Items; an item already there is removed for good.</summary>
        Public Sub Delete()
            If mFolder Is Nothing Then
                mDeleted = True
                Return
            End If
            Dim trash = If(Box.FindSpecial(mFolder.Root, OlDefaultFolders.olFolderDeletedItems), Box.DefaultFolder(OlDefaultFolders.olFolderDeletedItems))
            Dim f = mFolder
            While f IsNot Nothing AndAlso f IsNot trash
                f = f.ParentFolder
            End While
            If f Is trash Then
                mFolder.ItemList.Remove(Me)
                mFolder = Nothing
                mDeleted = True
                Box.Write()
            Else
                Move(trash)
            End If
        End Sub

        ''' <summary>Moves the item to DestFldr and returns it (a new item is saved there).</summary>
        Public Function Move(ByVal DestFldr As MAPIFolder) As Object
            If DestFldr Is Nothing Then Throw New ArgumentNullException(NameOf(DestFldr))
            If mDeleted Then Throw New COMException("The item has been moved or deleted.")
            If mFolder Is Nothing Then
                mTarget = DestFldr
                Save()
                Return Me
            End If
            mFolder.ItemList.Remove(Me)
            DestFldr.ItemList.Add(Me)
            mFolder = DestFldr
            Box.Write()
            Return Me
        End Function

        ''' <summary>Shows the item's fields in a window; Modal True waits for it to close.</summary>
        Public Sub Display(Optional ByVal Modal As Object = False)
            If mInspector Is Nothing Then mInspector = New Inspector(Me)
            mInspector.Display(Modal)
        End Sub

        ''' <summary>A property's value by name (as filters and tables ask for it): a property of
        ''' the class, else one kept from the file, else a user property; Nothing if none.</summary>
        Friend Function GetPropertyValue(ByVal name As String) As Object
            Dim p As PropertyInfo = Nothing
            If PropertyMap.For(Me.GetType()).Readable.TryGetValue(name, p) Then Return p.GetValue(Me, Nothing)
            Dim text As String = Nothing
            If Extra.TryGetValue(name, text) Then Return text
            Dim u = UserProps.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
            Return If(u Is Nothing, Nothing, u.Value)
        End Function

        ''' <summary>Makes the item of the class that fits a message class.</summary>
        Friend Shared Function ForClass(ByVal messageClass As String) As OutlookItem
            Dim c = If(messageClass, "").Trim()
            Dim item As OutlookItem
            If c.StartsWith("IPM.Contact", StringComparison.OrdinalIgnoreCase) Then
                item = New ContactItem()
            ElseIf c.StartsWith("REPORT.", StringComparison.OrdinalIgnoreCase) Then
                item = New ReportItem()
            Else
                item = New MailItem()
            End If
            If c <> "" Then item.MessageClass = c
            Return item
        End Function

        ''' <summary>Makes a new item from an OlItemType or a message class.</summary>
        Friend Shared Function ForType(ByVal type As Object, ByVal fallback As OlItemType) As OutlookItem
            If type Is Nothing OrElse TypeOf type Is System.Reflection.Missing Then type = fallback
            If TypeOf type Is String Then Return ForClass(CStr(type))
            Select Case CType(Convert.ToInt32(type), OlItemType)
                Case OlItemType.olMailItem : Return New MailItem()
                Case OlItemType.olContactItem : Return New ContactItem()
                Case Else
                    Throw New NotSupportedException("This stand-in holds mail and contact items; item type " & type.ToString() & " is not supported.")
            End Select
        End Function
    End Class

    Public Class MailItem
        Inherits OutlookItem

        Friend Sub New()
            MessageClass = "IPM.Note"
        End Sub

        Public Property HTMLBody As String = ""
        Public Property SenderName As String = ""
        Public Property SenderEmailAddress As String = ""
        Public Property ReceivedTime As Date = NoDate
        Public Property SentOn As Date = NoDate
        Public Property FlagStatus As OlFlagStatus
        Public Property UnRead As Boolean

        Public Property [To] As String
            Get
                Return JoinRecipients(OlMailRecipientType.olTo)
            End Get
            Set(ByVal value As String)
                SetRecipients(OlMailRecipientType.olTo, value)
            End Set
        End Property

        Public Property CC As String
            Get
                Return JoinRecipients(OlMailRecipientType.olCC)
            End Get
            Set(ByVal value As String)
                SetRecipients(OlMailRecipientType.olCC, value)
            End Set
        End Property

        Public Property BCC As String
            Get
                Return JoinRecipients(OlMailRecipientType.olBCC)
            End Get
            Set(ByVal value As String)
                SetRecipients(OlMailRecipientType.olBCC, value)
            End Set
        End Property

        Public ReadOnly Property Recipients As Recipients
            Get
                Return New Recipients(Me)
            End Get
        End Property

        ''' <summary>The sender as an address entry, or Nothing when the mail has no sender.</summary>
        Public ReadOnly Property Sender As AddressEntry
            Get
                If SenderEmailAddress = "" AndAlso SenderName = "" Then Return Nothing
                Return New AddressEntry(SenderName, SenderEmailAddress)
            End Get
        End Property

        ''' <summary>Where the sent copy is to go; kept in the file as the folder's EntryID.</summary>
        Public Property SaveSentMessageFolder As MAPIFolder
            Get
                Dim id As String = Nothing
                If Not Extra.TryGetValue("SaveSentMessageFolder", id) Then Return Box.DefaultFolder(OlDefaultFolders.olFolderSentMail)
                Return Box.FindFolder(id)
            End Get
            Set(ByVal value As MAPIFolder)
                If value Is Nothing Then Extra.Remove("SaveSentMessageFolder") Else Extra("SaveSentMessageFolder") = value.EntryID
            End Set
        End Property

        ''' <summary>Queues the mail: every recipient must resolve to an address, then the mail is
        ''' saved into the Outbox, as Outlook does before its transport sends it.</summary>
        Public Sub Send()
            If Recips.Count = 0 Then Throw New COMException("There must be at least one name or contact group in the To, Cc, or Bcc box.")
            If Not Recipients.ResolveAll() Then Throw New COMException("Outlook does not recognize one or more names.")
            If SenderEmailAddress = "" AndAlso SenderName = "" Then
                SenderName = Box.UserName
                SenderEmailAddress = Box.UserAddress
            End If
            Dim outbox = Box.DefaultFolder(OlDefaultFolders.olFolderOutbox)
            If mFolder Is Nothing Then
                mTarget = outbox
                Save()
            Else
                If mFolder IsNot outbox Then Move(outbox)
                Save()
            End If
        End Sub

        Private Function JoinRecipients(ByVal kind As OlMailRecipientType) As String
            Return String.Join("; ", Recips.Where(Function(r) r.Type = kind).Select(Function(r) If(r.Name <> "", r.Name, r.Address)))
        End Function

        Private Sub SetRecipients(ByVal kind As OlMailRecipientType, ByVal value As String)
            Recips.RemoveAll(Function(r) r.Type = kind)
            For Each part In If(value, "").Split(";"c)
                If part.Trim() <> "" Then Recips.Add(Recipient.Parse(mBox, part, kind))
            Next
        End Sub
    End Class

    ''' <summary>A delivery report, for example a non-delivery report (REPORT.IPM.Note.NDR).</summary>
    Public Class ReportItem
        Inherits OutlookItem

        Friend Sub New()
            MessageClass = "REPORT.IPM.Note.NDR"
        End Sub

        Public Property ReceivedTime As Date = NoDate

        Friend Overrides Function HomeFolder() As OlDefaultFolders
            Return OlDefaultFolders.olFolderInbox
        End Function
    End Class

    Public Class ContactItem
        Inherits OutlookItem

        Friend Sub New()
            MessageClass = "IPM.Contact"
        End Sub

        Public Property Title As String = ""
        Public Property FirstName As String = ""
        Public Property MiddleName As String = ""
        Public Property LastName As String = ""
        Public Property Suffix As String = ""
        Public Property Initials As String = ""
        Public Property CompanyName As String = ""
        Public Property Department As String = ""
        Public Property JobTitle As String = ""
        Public Property Profession As String = ""
        Public Property OfficeLocation As String = ""
        Public Property ManagerName As String = ""
        Public Property AssistantName As String = ""
        Public Property Spouse As String = ""
        Public Property Children As String = ""
        Public Property Hobby As String = ""
        Public Property Language As String = ""
        Public Property ReferredBy As String = ""
        Public Property Account As String = ""
        Public Property BillingInformation As String = ""
        Public Property Mileage As String = ""
        Public Property CustomerID As String = ""
        Public Property GovernmentIDNumber As String = ""
        Public Property OrganizationalIDNumber As String = ""
        Public Property WebPage As String = ""
        Public Property InternetFreeBusyAddress As String = ""
        Public Property User1 As String = ""
        Public Property User2 As String = ""
        Public Property User3 As String = ""
        Public Property User4 As String = ""
        Public Property Gender As OlGender
        Public Property Birthday As Date = NoDate
        Public Property Anniversary As Date = NoDate
        Public Property Email1Address As String = ""
        Public Property Email1AddressType As String = ""
        Public Property Email1DisplayName As String = ""
        Public Property Email2Address As String = ""
        Public Property Email2AddressType As String = ""
        Public Property Email2DisplayName As String = ""
        Public Property Email3Address As String = ""
        Public Property Email3AddressType As String = ""
        Public Property Email3DisplayName As String = ""
        Public Property BusinessAddressStreet As String = ""
        Public Property BusinessAddressCity As String = ""
        Public Property BusinessAddressState As String = ""
        Public Property BusinessAddressPostalCode As String = ""
        Public Property BusinessAddressCountry As String = ""
        Public Property BusinessAddressPostOfficeBox As String = ""
        Public Property HomeAddressStreet As String = ""
        Public Property HomeAddressCity As String = ""
        Public Property HomeAddressState As String = ""
        Public Property HomeAddressPostalCode As String = ""
        Public Property HomeAddressCountry As String = ""
        Public Property HomeAddressPostOfficeBox As String = ""
        Public Property OtherAddressStreet As String = ""
        Public Property OtherAddressCity As String = ""
        Public Property OtherAddressState As String = ""
        Public Property OtherAddressPostalCode As String = ""
        Public Property OtherAddressCountry As String = ""
        Public Property OtherAddressPostOfficeBox As String = ""
        Public Property MailingAddressStreet As String = ""
        Public Property MailingAddressCity As String = ""
        Public Property MailingAddressState As String = ""
        Public Property BusinessTelephoneNumber As String = ""
        Public Property Business2TelephoneNumber As String = ""
        Public Property BusinessFaxNumber As String = ""
        Public Property HomeTelephoneNumber As String = ""
        Public Property Home2TelephoneNumber As String = ""
        Public Property HomeFaxNumber As String = ""
        Public Property OtherTelephoneNumber As String = ""
        Public Property OtherFaxNumber As String = ""
        Public Property MobileTelephoneNumber As String = ""
        Public Property PrimaryTelephoneNumber As String = ""
        Public Property CompanyMainTelephoneNumber As String = ""
        Public Property AssistantTelephoneNumber As String = ""
        Public Property CallbackTelephoneNumber As String = ""
        Public Property CarTelephoneNumber As String = ""
        Public Property ISDNNumber As String = ""
        Public Property PagerNumber As String = ""
        Public Property RadioTelephoneNumber As String = ""
        Public Property TTYTDDTelephoneNumber As String = ""
        Public Property TelexNumber As String = ""

        ''' <summary>Title, first, middle and last name and suffix. Setting it splits the text into
        ''' those parts ("First Middle Last" or "Last, First Middle").</summary>
        Public Property FullName As String
            Get
                Dim parts = {Title, FirstName, MiddleName, LastName, Suffix}
                Return String.Join(" ", parts.Where(Function(p) Not String.IsNullOrEmpty(p)))
            End Get
            Set(ByVal value As String)
                Dim v = If(value, "").Trim()
                Title = "" : Suffix = "" : FirstName = "" : MiddleName = "" : LastName = ""
                Dim comma = v.IndexOf(","c)
                If comma >= 0 Then
                    LastName = v.Substring(0, comma).Trim()
                    v = v.Substring(comma + 1).Trim()
                End If
                Dim words = v.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                If words.Length = 0 Then Return
                FirstName = words(0)
                If comma >= 0 Then
                    MiddleName = String.Join(" ", words.Skip(1))
                ElseIf words.Length > 1 Then
                    LastName = words(words.Length - 1)
                    MiddleName = String.Join(" ", words.Skip(1).Take(words.Length - 2))
                End If
            End Set
        End Property

        Friend Overrides ReadOnly Property Caption As String
            Get
                Return If(FullName = "", "Untitled", FullName) & " - Contact"
            End Get
        End Property

        Friend Overrides Function HomeFolder() As OlDefaultFolders
            Return OlDefaultFolders.olFolderContacts
        End Function

        ' As Outlook does on saving: an address gets the SMTP type and a display name.
        Friend Overrides Sub BeforeSave()
            If Email1Address <> "" AndAlso Email1AddressType = "" Then Email1AddressType = "SMTP"
            If Email2Address <> "" AndAlso Email2AddressType = "" Then Email2AddressType = "SMTP"
            If Email3Address <> "" AndAlso Email3AddressType = "" Then Email3AddressType = "SMTP"
            If Email1Address <> "" AndAlso Email1DisplayName = "" Then Email1DisplayName = DisplayName(Email1Address)
            If Email2Address <> "" AndAlso Email2DisplayName = "" Then Email2DisplayName = DisplayName(Email2Address)
            If Email3Address <> "" AndAlso Email3DisplayName = "" Then Email3DisplayName = DisplayName(Email3Address)
        End Sub

        Private Function DisplayName(ByVal address As String) As String
            Return If(FullName = "" OrElse FullName = address, address, FullName & " (" & address & ")")
        End Function
    End Class

    Public Class UserProperties
        Private ReadOnly mItem As OutlookItem

        Friend Sub New(ByVal item As OutlookItem)
            mItem = item
        End Sub

        ''' <summary>By 1-based position, or by name (Nothing when the item has no such property).</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As UserProperty
            Get
                If TypeOf Index Is String Then Return Find(CStr(Index))
                Dim n = Convert.ToInt32(Index)
                If n < 1 OrElse n > mItem.UserProps.Count Then Throw New IndexOutOfRangeException("Array index out of bounds.")
                Return mItem.UserProps(n - 1)
            End Get
        End Property

        ''' <summary>Adds a property (or returns the one of that name); Save stores it.</summary>
        Public Function Add(ByVal Name As String, ByVal Type As OlUserPropertyType, Optional ByVal AddToFolderFields As Object = Nothing, Optional ByVal DisplayFormat As Object = Nothing) As UserProperty
            Dim existing = Find(Name)
            If existing IsNot Nothing Then Return existing
            Dim u As New UserProperty(Name, Type, Nothing)
            mItem.UserProps.Add(u)
            Return u
        End Function

        Public Function Find(ByVal Name As String, Optional ByVal Custom As Object = Nothing) As UserProperty
            Return mItem.UserProps.FirstOrDefault(Function(u) String.Equals(u.Name, Name, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    Public Class UserProperty
        Private mValue As Object

        Friend Sub New(ByVal name As String, ByVal type As OlUserPropertyType, ByVal value As Object)
            Me.Name = name
            Me.Type = type
            Me.Value = value
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Type As OlUserPropertyType

        ''' <summary>Kept in the property's type: text, number, date or yes/no.</summary>
        Public Property Value As Object
            Get
                Return mValue
            End Get
            Set(ByVal v As Object)
                Dim inv = Globalization.CultureInfo.InvariantCulture
                Select Case Type
                    Case OlUserPropertyType.olNumber
                        mValue = If(v Is Nothing, 0.0, Convert.ToDouble(v, inv))
                    Case OlUserPropertyType.olInteger
                        mValue = If(v Is Nothing, 0, Convert.ToInt32(v, inv))
                    Case OlUserPropertyType.olDateTime
                        mValue = If(v Is Nothing, OutlookItem.NoDate, If(TypeOf v Is String, Mailbox.ParseDate(CStr(v)), Convert.ToDateTime(v, inv)))
                    Case OlUserPropertyType.olYesNo
                        mValue = If(v Is Nothing, False, If(TypeOf v Is String, Mailbox.ParseBool(CStr(v)), Convert.ToBoolean(v, inv)))
                    Case Else
                        mValue = If(v Is Nothing, "", Convert.ToString(v, inv))
                End Select
            End Set
        End Property
    End Class

    Public Class Recipients
        Implements IEnumerable
        Private ReadOnly mItem As OutlookItem

        Friend Sub New(ByVal item As OutlookItem)
            mItem = item
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mItem.Recips.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Recipient
            Get
                Dim n = Convert.ToInt32(Index)
                If n < 1 OrElse n > mItem.Recips.Count Then Throw New IndexOutOfRangeException("Array index out of bounds.")
                Return mItem.Recips(n - 1)
            End Get
        End Property

        ''' <summary>Adds a To recipient: an address, "Name &lt;address&gt;", or a contact's name
        ''' that Resolve looks up.</summary>
        Public Function Add(ByVal Name As String) As Recipient
            Dim r = Recipient.Parse(mItem.mBox, Name, OlMailRecipientType.olTo)
            mItem.Recips.Add(r)
            Return r
        End Function

        Public Function ResolveAll() As Boolean
            Dim all = True
            For Each r In mItem.Recips
                If Not r.Resolve() Then all = False
            Next
            Return all
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItem.Recips.ToList().GetEnumerator()
        End Function
    End Class

    Public Class Recipient
        Private ReadOnly mBox As Mailbox

        Friend Sub New(ByVal box As Mailbox, ByVal name As String, ByVal address As String, ByVal type As OlMailRecipientType)
            mBox = box
            Me.Name = If(name, "")
            Me.Address = If(address, "")
            Me.Type = type
        End Sub

        Public Property Name As String
        Public Property Address As String
        ''' <summary>An OlMailRecipientType: 1 To, 2 CC, 3 BCC.</summary>
        Public Property Type As Integer

        ''' <summary>A recipient without an address takes Email1Address of the contact whose full
        ''' name, display name or address matches its name.</summary>
        Public Function Resolve() As Boolean
            If Address = "" AndAlso mBox IsNot Nothing AndAlso Name <> "" Then
                Dim contact = mBox.AllItems().OfType(Of ContactItem)().FirstOrDefault(Function(c) c.Email1Address <> "" AndAlso
                    (String.Equals(c.FullName, Name, StringComparison.OrdinalIgnoreCase) OrElse
                     String.Equals(c.Email1DisplayName, Name, StringComparison.OrdinalIgnoreCase)))
                If contact IsNot Nothing Then Address = contact.Email1Address
            End If
            Return Address <> ""
        End Function

        ''' <summary>"a@b.com", "Ann &lt;a@b.com&gt;" or a plain name.</summary>
        Friend Shared Function Parse(ByVal box As Mailbox, ByVal text As String, ByVal type As OlMailRecipientType) As Recipient
            Dim t = If(text, "").Trim()
            Dim lt = t.IndexOf("<"c), gt = t.LastIndexOf(">"c)
            If lt >= 0 AndAlso gt > lt Then
                Dim name = t.Substring(0, lt).Trim().Trim(""""c)
                Dim address = t.Substring(lt + 1, gt - lt - 1).Trim()
                Return New Recipient(box, If(name = "", address, name), address, type)
            End If
            Return New Recipient(box, t, If(t.Contains("@"), t, ""), type)
        End Function
    End Class

    Public Class AddressEntry
        Friend Sub New(ByVal name As String, ByVal address As String)
            Me.Name = name
            Me.Address = address
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property Address As String
    End Class

    ''' <summary>The plain window of an item: its fields as name and value.</summary>
    Friend Class ItemWindow
        Inherits WinForms.Form

        Friend Sub New(ByVal item As OutlookItem)
            Text = item.Caption
            Size = New Drawing.Size(640, 480)
            StartPosition = WinForms.FormStartPosition.CenterScreen
            Dim list As New WinForms.ListView With {.View = WinForms.View.Details, .Dock = WinForms.DockStyle.Fill, .FullRowSelect = True, .GridLines = True}
            list.Columns.Add("Field", 200)
            list.Columns.Add("Value", 400)
            Dim folder = TryCast(item.Parent, MAPIFolder)
            If folder IsNot Nothing Then list.Items.Add(New WinForms.ListViewItem({"Folder", folder.FolderPath}))
            If TypeOf item Is ContactItem Then list.Items.Add(New WinForms.ListViewItem({"FullName", DirectCast(item, ContactItem).FullName}))
            Dim xml = Mailbox.ItemXml(item)
            For Each a In xml.Attributes()
                list.Items.Add(New WinForms.ListViewItem({a.Name.LocalName, a.Value}))
            Next
            For Each e In xml.Elements()
                Dim label = e.Name.LocalName
                If e.Attribute("Name") IsNot Nothing Then label &= " " & e.Attribute("Name").Value
                Dim value = If(e.Attribute("Address") IsNot Nothing, e.Attribute("Address").Value, e.Value)
                If e.Attribute("Type") IsNot Nothing Then value &= " (" & e.Attribute("Type").Value & ")"
                list.Items.Add(New WinForms.ListViewItem({label, value}))
            Next
            Controls.Add(list)
        End Sub
    End Class

End Namespace
