' Declares, for a Windows Forms form, the controls on its pages and the class-level fields that
' keep working state: counters, stage strings, message and response text, HTML document
' references, a socket, a contact dictionary and a shared mutex. The DesignerGenerated attribute
' marks the class as one the Windows Forms designer maintains, so the control fields are normally
' changed through the designer. Being Partial, the class may take members from other declarations
' of the same name. Each field starts at its type's default (False, 0 or Nothing) until code in
' the class assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Contacts
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets methods of this class bind to these controls' events with Handles clauses.
	''' Assigning a different control to one of these fields moves those bindings to the new
	''' instance.
	''' </summary>
	Friend WithEvents lblcontact1 As System.Windows.Forms.Label
	Friend WithEvents chkAllFolders As System.Windows.Forms.CheckBox
	Friend WithEvents trvFolders As System.Windows.Forms.TreeView
	Friend WithEvents lblupdate1 As System.Windows.Forms.Label
	Friend WithEvents lblUpdate2 As System.Windows.Forms.Label
	Friend WithEvents lblUpdate3 As System.Windows.Forms.Label
	Friend WithEvents lblUpdate4 As System.Windows.Forms.Label
	Friend WithEvents cboLastUpdated As System.Windows.Forms.ComboBox
	Friend WithEvents PnlCenter1 As System.Windows.Forms.Panel
	Friend WithEvents PnlCenter2 As System.Windows.Forms.Panel
	Friend WithEvents PnlCenter3 As System.Windows.Forms.Panel
	Friend WithEvents PnlCenter4 As System.Windows.Forms.Panel
	Friend WithEvents PnlCenter5 As System.Windows.Forms.Panel
	Friend WithEvents PnlCenter6 As System.Windows.Forms.Panel
	Friend WithEvents PnlCenter7 As System.Windows.Forms.Panel
	Friend WithEvents PnlCenter8 As System.Windows.Forms.Panel
	Friend WithEvents lblUpdate5 As System.Windows.Forms.Label
	Friend WithEvents TabSend As System.Windows.Forms.TabControl
	Friend WithEvents TabUpdater As System.Windows.Forms.TabPage
	Friend WithEvents pnlupdater As System.Windows.Forms.Panel
	Friend WithEvents lblContacts6 As System.Windows.Forms.Label
	Friend WithEvents lblcontacts5 As System.Windows.Forms.Label
	Friend WithEvents lblSmtpSettings As System.Windows.Forms.LinkLabel
	Friend WithEvents lblSend2img As System.Windows.Forms.Label
	Friend WithEvents lblsend2 As System.Windows.Forms.Label
	Friend WithEvents lblsend1img As System.Windows.Forms.Label
	Friend WithEvents lblsend1 As System.Windows.Forms.Label
	Friend WithEvents chkUpType As System.Windows.Forms.CheckBox
	Friend WithEvents lblupdater1 As System.Windows.Forms.Label
	Friend WithEvents TabHeader As System.Windows.Forms.TabPage
	Friend WithEvents TabPreview As System.Windows.Forms.TabPage
	Friend WithEvents lblHelp As System.Windows.Forms.Label
	Friend WithEvents lblSelected As System.Windows.Forms.Label
	Friend WithEvents lblswipe As System.Windows.Forms.Label
	Friend WithEvents lbltop As System.Windows.Forms.Label
	Friend WithEvents lblContacts2 As System.Windows.Forms.Label
	Friend WithEvents lblnext1 As System.Windows.Forms.Label
	Friend WithEvents lblSwipedCount As System.Windows.Forms.Label
	Friend WithEvents lblSwipeEmail As System.Windows.Forms.Label
	Friend WithEvents lblSelect As System.Windows.Forms.Label
	Friend WithEvents dgvSwiped As System.Windows.Forms.DataGridView
	Friend WithEvents lblBrowse2 As System.Windows.Forms.Label
	Friend WithEvents txtFolder2 As System.Windows.Forms.TextBox
	Friend WithEvents lblContacts4 As System.Windows.Forms.Label
	Friend WithEvents lblNext2 As System.Windows.Forms.Label
	Friend WithEvents lblContacts3 As System.Windows.Forms.Label
	Friend WithEvents lblBrowse1 As System.Windows.Forms.Label
	Friend WithEvents txtFolder1 As System.Windows.Forms.TextBox
	Friend WithEvents lblCancel As System.Windows.Forms.Label
	Friend WithEvents lblNext3 As System.Windows.Forms.Label
	Friend WithEvents lblContacts7 As System.Windows.Forms.Label
	Friend WithEvents lblHelp1 As System.Windows.Forms.Label
	Friend WithEvents lblSelectedFields As System.Windows.Forms.Label
	Friend WithEvents lblContactFields As System.Windows.Forms.Label
	Friend WithEvents lblfields As System.Windows.Forms.Label
	Friend WithEvents dgvLeft As System.Windows.Forms.DataGridView
	Friend WithEvents lblHelp3 As System.Windows.Forms.Label
	''' <summary>
	''' Three separate ProgressBar fields are declared here and at the next two declarations. Each
	''' holds its own Minimum, Maximum and Value.
	''' </summary>
	Friend WithEvents PrgScanProcess As System.Windows.Forms.ProgressBar
	Friend WithEvents dgvRight As System.Windows.Forms.DataGridView
	Friend WithEvents lblSelected2 As System.Windows.Forms.Label
	Friend WithEvents lblSelectedFolder As System.Windows.Forms.Label
	Friend WithEvents chkOtherState As System.Windows.Forms.CheckBox
	Friend WithEvents chkOtherzip As System.Windows.Forms.CheckBox
	Friend WithEvents chkOtherCity As System.Windows.Forms.CheckBox
	Friend WithEvents chkOtherAddress As System.Windows.Forms.CheckBox
	Friend WithEvents PrgConProcess As System.Windows.Forms.ProgressBar
	Friend WithEvents PrgContactProcess As System.Windows.Forms.ProgressBar
	Friend WithEvents lblTotalcontacts As System.Windows.Forms.Label
	Friend WithEvents pnlsource As System.Windows.Forms.Panel
	Friend WithEvents txtsource As System.Windows.Forms.TextBox
	Friend WithEvents pnlsignature As System.Windows.Forms.Panel
	Friend WithEvents WebHeader As System.Windows.Forms.WebBrowser
	Friend WithEvents pnlfootersource As System.Windows.Forms.Panel
	Friend WithEvents txtsource1 As System.Windows.Forms.TextBox
	Friend WithEvents pnlfootersignature As System.Windows.Forms.Panel
	Friend WithEvents webFooter As System.Windows.Forms.WebBrowser
	Friend WithEvents ToolTipContacts As System.Windows.Forms.ToolTip
	Friend WithEvents pnlline As System.Windows.Forms.Panel
	''' <summary>
	''' Eight plain DataGridView text columns. Nothing in the declarations ties a column to a
	''' particular grid.
	''' </summary>
	Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
	''' <summary>
	''' Despite the btn prefix, these fields are Label controls. A Label raises Click but cannot be
	''' a form's AcceptButton or CancelButton, because it does not implement IButtonControl, and it
	''' cannot take keyboard focus.
	''' </summary>
	Friend WithEvents btnnext16 As System.Windows.Forms.Label
	Friend WithEvents lblURL As System.Windows.Forms.Label
	Friend WithEvents btnback8 As System.Windows.Forms.Label
	Friend WithEvents btnnext8 As System.Windows.Forms.Label
	Friend WithEvents btnback As System.Windows.Forms.Label
	Friend WithEvents btnnext6 As System.Windows.Forms.Label
	Friend WithEvents btnback6 As System.Windows.Forms.Label
	Friend WithEvents btnback4 As System.Windows.Forms.Label
	Friend WithEvents btnsend4 As System.Windows.Forms.Label
	Friend WithEvents btnBack3 As System.Windows.Forms.Label
	Friend WithEvents btncancel2 As System.Windows.Forms.Label
	Friend WithEvents btnnext As System.Windows.Forms.Label
	Friend WithEvents btnback2 As System.Windows.Forms.Label
	Friend WithEvents lblmonth As System.Windows.Forms.Label
	''' <summary>
	''' Despite the lbl prefix, these fields are Button controls, so any of them could serve as
	''' AcceptButton or CancelButton. A maintainer matching a btn field to its lbl counterpart must
	''' keep the types apart.
	''' </summary>
	Friend WithEvents lblView As System.Windows.Forms.Button
	Friend WithEvents lblBack8 As System.Windows.Forms.Button
	Friend WithEvents lblNext8 As System.Windows.Forms.Button
	Friend WithEvents lblBack As System.Windows.Forms.Button
	Friend WithEvents lblBack6 As System.Windows.Forms.Button
	Friend WithEvents lblNext6 As System.Windows.Forms.Button
	Friend WithEvents lblBack4 As System.Windows.Forms.Button
	Friend WithEvents lblSend4 As System.Windows.Forms.Button
	Friend WithEvents lblBack3 As System.Windows.Forms.Button
	Friend WithEvents lblCancel2 As System.Windows.Forms.Button
	Friend WithEvents lblBack2 As System.Windows.Forms.Button
	Friend WithEvents lblNext As System.Windows.Forms.Button
	Friend WithEvents lblAdd As System.Windows.Forms.Button
	Friend WithEvents lblRemove As System.Windows.Forms.Button

	''' <summary>
	''' At class level Dim declares a Private field. As a 64-bit Long, ContactCount holds counts
	''' past Integer's limit of 2,147,483,647.
	''' </summary>
	Dim ContactCount As Long
	Dim Cntr As Integer
	Dim lstrStage As String
#Region " SMTP Variables "
	Private mSmtpStage As SMTPStage
	''' <summary>
	''' Long like ContactCount, so the count of sent mails and the current message index share its
	''' 64-bit range.
	''' </summary>
	Private mSentMails As Long
	Private mbolResponse As Boolean
	Private ServerResponse As String
	Private mReturnResponse As String
	Private mCurrentMessage As Long
	Private mEmbededHtml As String
	Private mPlainBody As String

	Private Scount As Integer
	''' <summary>
	''' Declared without bounds, this array is Nothing until ReDim or an assignment gives it
	''' storage. Reading its Length or indexing it before then throws NullReferenceException.
	''' </summary>
	Private mLinkedFiles() As String
	''' <summary>
	''' The single As String clause types both strText and mStatus as String.
	''' </summary>
	Dim strText, mStatus As String
#End Region

#Region "Declarations"
	Dim MbolTouch As Boolean
	Dim SelectiveFrame As Boolean
	Dim frmpick As Pick
	Private Dc As TextAndImageColumn
	Private Dc1 As TextAndImageColumn
	Private Dc2 As TextAndImageColumn
	Private DcS1 As TextAndImageColumn
	Private DcS2 As TextAndImageColumn
	Private DcS3 As TextAndImageColumn
	Private DcS4 As TextAndImageColumn
	''' <summary>
	''' The IHTMLDocument2 COM interface from the MSHTML library gives direct access to a loaded
	''' page's body, write methods and designMode. These three fields stay Nothing until a document
	''' is assigned to them.
	''' </summary>
	Private _htmlPreview As mshtml.IHTMLDocument2
	Private _htmlFooter As mshtml.IHTMLDocument2

	Private _htmlHeader As mshtml.IHTMLDocument2

	Private mHeaderDefault As String
	Private mContent As String

	''' <summary>
	''' These three flags are Public, unlike the fields around them, so any code holding a reference
	''' to the form can read or set them. Each starts False.
	''' </summary>
	Public MbolAuthend As Boolean
	Public MbolChange As Boolean
	Public MbolFooter As Boolean
	Private FrameSwipe As Boolean
	Private Cancel As Boolean
	''' <summary>
	''' An Integer that starts at 0, so any division by it before assignment would throw
	''' DivideByZeroException.
	''' </summary>
	Private ProgInterval As Integer
	Private frmupdaterset As UpdaterSet
	Dim StrContacts As String
	Dim StrFolders As String

	Dim mbolTimeout As Boolean
	''' <summary>
	''' A Socket holds an operating-system handle until Close or Dispose is called on it. Replacing
	''' this field without closing the old socket does not release that handle.
	''' </summary>
	Dim wns As System.Net.Sockets.Socket
	Private mbolConnected As Boolean

	Private mbolFailed As Boolean
	Dim StartFrame As Boolean
	Dim StrCon As String
	Dim strVar As String
	Dim strIndex As String
	''' <summary>
	''' Unlike the control fields above, ckBox lacks WithEvents, so Handles clauses cannot bind to
	''' it. Handlers would need AddHandler and RemoveHandler.
	''' </summary>
	Dim ckBox As System.Windows.Forms.CheckBox
	''' <summary>
	''' Values are Outlook interop ContactItem objects, which are COM references, keyed by String.
	''' The field is Nothing until a dictionary is assigned.
	''' </summary>
	Private precontacts As SafeDictionary(Of String, Microsoft.Office.Interop.Outlook.ContactItem)
	''' <summary>
	''' Shared, so one mutex reference serves every instance of this form rather than one per
	''' window. A System.Threading.Mutex is owned by the thread that acquires it and must be
	''' released by that same thread.
	''' </summary>
	Private Shared mutexFile As System.Threading.Mutex
#End Region

End Class
