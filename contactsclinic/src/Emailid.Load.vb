' Sets up this form's grids, HTML editor and default phrase lists, and shows cached contacts from
' the shared table dt. The constructor puts dgvcache in virtual mode, binds it to dt and gives dt
' a single "contacts" column. The CellValueNeeded handler then answers cell requests by indexing
' into dt. The Load event calls EmailLoad, which is guarded by the Loaded flag: it styles six
' grids, prepares the editor document, fills the auto-refresh choices, builds the default phrase
' strings and then runs four loaders. Every exception is logged and swallowed rather than
' rethrown.
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports mshtml

Partial Public Class Emailid
    Inherits System.Windows.Forms.Form

    Private mcancel As Boolean = False
    ''' <summary>
    ''' Guards EmailLoad so its setup runs once per form instance, even if it is called directly as
    ''' well as from the Load event.
    ''' </summary>
    Dim Loaded As Boolean = False
    ''' <summary>
    ''' Public table of cached contacts with one "contacts" column; dgvcache reads its cells from
    ''' here.
    ''' </summary>
    Public dt As New DataTable
    Public Sub New()

        Try


        ' This call is required by the designer.
        InitializeComponent()
        ' In virtual mode the grid raises CellValueNeeded for its unbound cells, which the handler
        ' below fills from dt.
        dgvcache.VirtualMode = True
            AddHandler dgvcache.CellValueNeeded, AddressOf dgvcache_CellValueNeeded

            ' dt is bound before its column exists, so the grid and this form share the same table
            ' instance from then on.
            dgvcache.DataSource = dt
            dt.Columns.Add("contacts")
        Catch ex As Exception
            ' If setup throws, the form is still constructed, possibly without the handler
            ' attached or the column added.
            Log.LogData(ex)
        End Try
        ' Add any initialization after the InitializeComponent() call.
    End Sub


    ''' <summary>
    ''' Copies the value at the requested row and column of dt into the event, so the grid shows
    ''' dt's contents without holding its own copy.
    ''' </summary>
    Private Sub dgvcache_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
        Try
            ' The grid can ask for cells beyond dt, for example row 5 when dt holds rows 0 to 4;
            ' such requests return with e.Value left unset.
            If Not e.RowIndex < dt.Rows.Count Then Return
            If Not e.ColumnIndex < dt.Columns.Count Then Return

            e.Value = dt.Rows(e.RowIndex)(e.ColumnIndex)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' All Load work is delegated so that EmailLoad can also be called before the form is shown.
    ''' </summary>
    Private Sub Emailid_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        EmailLoad()

    End Sub

    ''' <summary>
    ''' Public so callers can run the setup early; a later Load then returns at once because of the
    ''' Loaded guard.
    ''' </summary>
    Public Sub EmailLoad()
        Try


            If Loaded Then Return
            ' The flag is set before any work, so an exception part-way through still leaves it
            ' True and any later call skips the setup entirely.
            Loaded = True
            lblFolder.Text = ""


            ' Each grid gets the same treatment: full-row selection, no borders or tooltips,
            ' read-only, no adding, deleting or resizing rows, no row headers, and
            ' MouseWheelRedirector attached.
            Me.dgvcache.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvcache.CellBorderStyle = DataGridViewCellBorderStyle.None
            Me.dgvcache.ShowCellToolTips = False
            Me.dgvcache.AllowUserToDeleteRows = False
            Me.dgvcache.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(dgvcache)
            Me.dgvcache.AllowUserToAddRows = False
            Me.dgvcache.ReadOnly = True
            Me.dgvcache.RowHeadersVisible = False
            Dcc = New TextAndImageColumn
            Dcc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dcc.ReadOnly = True
            Dcc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            Me.dgvEmailId.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvEmailId.CellBorderStyle = DataGridViewCellBorderStyle.None
            Me.dgvEmailId.ShowCellToolTips = False
            Me.dgvEmailId.AllowUserToDeleteRows = False
            Me.dgvEmailId.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(dgvEmailId)
            Me.dgvEmailId.AllowUserToAddRows = False
            Me.dgvEmailId.ReadOnly = True
            Me.dgvEmailId.RowHeadersVisible = False
            ' Each visible grid receives a left-aligned, read-only TextAndImageColumn that fills
            ' the grid's width.
            Dc = New TextAndImageColumn
            Dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc.ReadOnly = True
            Dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill


            ' The column is inserted at index 0, so Columns(0) in the Sort call below refers to it
            ' even if other columns already exist.
            dgvEmailId.Columns.Insert(0, Dc)

            dgvEmailId.Sort(dgvEmailId.Columns(0), ListSortDirection.Ascending)


            Me.dgvUndeliver.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvUndeliver.CellBorderStyle = DataGridViewCellBorderStyle.None
            Me.dgvUndeliver.ShowCellToolTips = False
            Me.dgvUndeliver.AllowUserToDeleteRows = False
            Me.dgvUndeliver.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(dgvUndeliver)
            Me.dgvUndeliver.AllowUserToAddRows = False
            Me.dgvUndeliver.ReadOnly = True
            Me.dgvUndeliver.RowHeadersVisible = False
            Dc1 = New TextAndImageColumn
            Dc1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc1.ReadOnly = True
            Dc1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            dgvUndeliver.Columns.Insert(0, Dc1)

            dgvUndeliver.Sort(dgvUndeliver.Columns(0), ListSortDirection.Ascending)


            Me.dgvMailBox.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvMailBox.CellBorderStyle = DataGridViewCellBorderStyle.None
            Me.dgvMailBox.ShowCellToolTips = False
            Me.dgvMailBox.AllowUserToDeleteRows = False
            Me.dgvMailBox.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(dgvMailBox)
            Me.dgvMailBox.AllowUserToAddRows = False
            Me.dgvMailBox.ReadOnly = True
            Me.dgvMailBox.RowHeadersVisible = False
            Dc2 = New TextAndImageColumn
            Dc2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc2.ReadOnly = True
            Dc2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            dgvMailBox.Columns.Insert(0, Dc2)
            dgvMailBox.Sort(dgvMailBox.Columns(0), ListSortDirection.Ascending)


            Me.dgvFilter.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvFilter.CellBorderStyle = DataGridViewCellBorderStyle.None
            Me.dgvFilter.ShowCellToolTips = False
            Me.dgvFilter.AllowUserToDeleteRows = False
            Me.dgvFilter.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(dgvFilter)
            Me.dgvFilter.AllowUserToAddRows = False
            Me.dgvFilter.ReadOnly = True
            Me.dgvFilter.RowHeadersVisible = False
            Dc3 = New TextAndImageColumn
            Dc3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc3.ReadOnly = True
            Dc3.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' This is the only column given a name, so code elsewhere can look up the filter
            ' column by "Filters".
            Dc3.Name = "Filters"
            dgvFilter.Columns.Insert(0, Dc3)
            dgvFilter.Sort(dgvFilter.Columns(0), ListSortDirection.Ascending)

            Me.dgvTools.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvTools.CellBorderStyle = DataGridViewCellBorderStyle.None
            Me.dgvTools.ShowCellToolTips = False
            Me.dgvTools.AllowUserToDeleteRows = False
            Me.dgvTools.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(dgvTools)
            Me.dgvTools.AllowUserToAddRows = False
            Me.dgvTools.ReadOnly = True
            Me.dgvTools.RowHeadersVisible = False
            Dc4 = New TextAndImageColumn
            Dc4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc4.ReadOnly = True
            Dc4.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' dgvTools gets its column but no sort call, so its rows keep the order in which they
            ' are added.
            dgvTools.Columns.Insert(0, Dc4)

            ' The editor needs a live document before its DOM can be cast below, so the same
            ' minimal page is both assigned and written; the X-UA-Compatible meta asks the browser
            ' control to use its newest document mode.
            If WebEdit.Document Is Nothing Then

                WebEdit.DocumentText = "<html><head><meta http-equiv='X-UA-Compatible' content='IE=edge'></head><body></body></html>"
                WebEdit.Document.Write("<html><head><meta http-equiv='X-UA-Compatible' content='IE=edge'></head><body></body></html>")
            End If
            ' TryCast yields Nothing rather than throwing when the DOM is not an IHTMLDocument2,
            ' so _htmlDocument may be Nothing after this.
            _htmlDocument = TryCast(WebEdit.Document.DomDocument, mshtml.IHTMLDocument2)

            ' The choices are added as Integers, so SelectedItem returns an Integer, not a String.
            cboAutoRefresh.Items.Add(7)
            cboAutoRefresh.Items.Add(10)
            cboAutoRefresh.Items.Add(15)
            cboAutoRefresh.Items.Add(30)

            ' The phrases are joined into one string separated by DELIMETER; splitting on
            ' DELIMETER gives back the entries, the first two being "MAIL NO ENTREGADO" and
            ' "FAILURE NOTICE".
            DefaultUnDeliver = "MAIL NO ENTREGADO" & DELIMETER & "FAILURE NOTICE" & DELIMETER & "MAIL DELIVERY FAILED" & DELIMETER & "MAIL DELIVERY FAILURE" & DELIMETER & "MAIL DELIVERY Error" & DELIMETER & "MAIL DELIVER FAILURE" & DELIMETER & "MAIL DELIVER Error" & DELIMETER & "DELIVERY NOTIFICATION" & DELIMETER & "FAILED MAIL" & DELIMETER & "RETURNED MAIL" & DELIMETER & "UNDELIVERABLE" & DELIMETER & "NONDELIVERABLE MAIL" & DELIMETER & "DELIVERY STATUS NOTIFICATION" & DELIMETER & "USER UNKNOWN" & DELIMETER & "UNDELIVERABLE MAIL" & DELIMETER & "EMAIL DELIVERY Error" & DELIMETER & "UNZUSTELLBAR" & DELIMETER & "MAIL STATUS REPORT" & DELIMETER & "MAIL DELIVERY PROBLEM" & DELIMETER & "UNDELIVERED MAIL RETURNED To SENDER" & DELIMETER & "MESSAGE DELAYED" & DELIMETER & "COULD Not SEND MESSAGE" & DELIMETER & "DSN:DELAYED" & DELIMETER & "DSN: DELAYED" & DELIMETER & "NOTIFICACIÓN DEL ESTADO DE ENTREGA" & DELIMETER & "YOUR EMAIL TO" & DELIMETER & "ERROR NOTIFICATION" & DELIMETER & "REPONDEUR DE" & DELIMETER & "LIST POSTING ERROR NOTIFICATION" & DELIMETER & "BENACHRICHTUNG" & DELIMETER & "DELIVERY NOTIFICATION: DELIVERY HAS FAILED" & DELIMETER & "DELIVERY STATUS NOTIFICATION (FAILURE)" & DELIMETER & "MAIL DELIVERY FAILED: RETURNING MESSAGE TO SENDER" & DELIMETER & "MAIL SYSTEM ERROR - RETURNED MAIL" & DELIMETER & "MESAJINIZ ILETILEMEDI" & DELIMETER & "DELIVERY FAILURE" & DELIMETER & "MESSAGE STATUS - UNDELIVERABLE" & DELIMETER & "NOTICE: MAIL DELIVERY STATUS" & DELIMETER & "RETURNED MAIL: SEE TRANSCRIPT FOR DETAILS" & DELIMETER & "RETURNED MAIL: SERVICE UNAVAILABLE" & DELIMETER & "USER SCHAUF" & DELIMETER & "EMAIL REJECTED" & DELIMETER & "ERROR EN LA ENTREGA DE CORREO"
            ' Twelve mailbox-full phrases are joined the same way, from "MAIL-BOX FULL" through
            ' "OVER QUOTA".
            DefaultMailBox = "MAIL-BOX FULL" & DELIMETER & "MAILBOX FULL" & DELIMETER & "MAIL-BOX EXCEED" & DELIMETER & "MAILBOX EXCEED" & DELIMETER & "MAIL BOX SIZELIMIT" & DELIMETER & "MAIL-BOX SIZELIMIT" & DELIMETER & "MAILBOX IS FULL" & DELIMETER & "MAILBOX SIZE FULL" & DELIMETER & "MAIL-BOX SIZE FULL" & DELIMETER & "MAIL BOX FULL" & DELIMETER & "MAIL-BOX IS FULL" & DELIMETER & "OVER QUOTA"

            ' These loaders run last, after every grid has its column and both default strings are
            ' assigned.
            loadFilters()
            LoadEmailAddress()
            LoadSettings()
            LoadTools()

        Catch ex As Exception
            ' A failure here skips all remaining steps, and because Loaded is already True, the
            ' setup is never retried.
            Log.LogData(ex)
        End Try
    End Sub
End Class
