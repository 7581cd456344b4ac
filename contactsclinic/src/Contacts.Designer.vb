Partial Class Contacts
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Contacts))
        Me.lblcontact1 = New System.Windows.Forms.Label()
        Me.chkAllFolders = New System.Windows.Forms.CheckBox()
        Me.trvFolders = New System.Windows.Forms.TreeView()
        Me.lblupdate1 = New System.Windows.Forms.Label()
        Me.lblUpdate2 = New System.Windows.Forms.Label()
        Me.lblUpdate3 = New System.Windows.Forms.Label()
        Me.lblUpdate4 = New System.Windows.Forms.Label()
        Me.cboLastUpdated = New System.Windows.Forms.ComboBox()
        Me.PnlCenter1 = New System.Windows.Forms.Panel()
        Me.pnlTrial = New System.Windows.Forms.Panel()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblPurchase = New System.Windows.Forms.Label()
        Me.lbltrlMsg = New System.Windows.Forms.Label()
        Me.lblmonth = New System.Windows.Forms.Label()
        Me.PrgContactProcess = New System.Windows.Forms.ProgressBar()
        Me.lblUpdate5 = New System.Windows.Forms.Label()
        Me.PnlCenter2 = New System.Windows.Forms.Panel()
        Me.lblBack = New System.Windows.Forms.Button()
        Me.btnback = New System.Windows.Forms.Label()
        Me.TabSend = New System.Windows.Forms.TabControl()
        Me.TabUpdater = New System.Windows.Forms.TabPage()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.pnlupdater = New System.Windows.Forms.Panel()
        Me.lblTotalcontacts = New System.Windows.Forms.Label()
        Me.lblSelected = New System.Windows.Forms.Label()
        Me.lblContacts6 = New System.Windows.Forms.Label()
        Me.lblcontacts5 = New System.Windows.Forms.Label()
        Me.lblSmtpSettings = New System.Windows.Forms.LinkLabel()
        Me.lblSend2img = New System.Windows.Forms.Label()
        Me.lblsend2 = New System.Windows.Forms.Label()
        Me.lblsend1img = New System.Windows.Forms.Label()
        Me.lblsend1 = New System.Windows.Forms.Label()
        Me.chkUpType = New System.Windows.Forms.CheckBox()
        Me.lblupdater1 = New System.Windows.Forms.Label()
        Me.TabHeader = New System.Windows.Forms.TabPage()
        Me.lblVieww = New System.Windows.Forms.LinkLabel()
        Me.TabHead = New System.Windows.Forms.TabControl()
        Me.TabHeaderr = New System.Windows.Forms.TabPage()
        Me.lblForeArrow = New System.Windows.Forms.Label()
        Me.lblBackcolorArrow = New System.Windows.Forms.Label()
        Me.lblInsertPicture = New System.Windows.Forms.Label()
        Me.lblCreateLink = New System.Windows.Forms.Label()
        Me.lblFontForecolor2 = New System.Windows.Forms.Label()
        Me.lblForeColor2 = New System.Windows.Forms.Label()
        Me.lblFontBackColor = New System.Windows.Forms.Label()
        Me.lblBackColor1 = New System.Windows.Forms.Label()
        Me.lblTabPrevious = New System.Windows.Forms.Label()
        Me.lblTabNext = New System.Windows.Forms.Label()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblBullet = New System.Windows.Forms.Label()
        Me.lblRight = New System.Windows.Forms.Label()
        Me.lblcenter = New System.Windows.Forms.Label()
        Me.lblLeft = New System.Windows.Forms.Label()
        Me.lblUnderline = New System.Windows.Forms.Label()
        Me.lblItalic = New System.Windows.Forms.Label()
        Me.lblBold = New System.Windows.Forms.Label()
        Me.cboFontSize = New System.Windows.Forms.ComboBox()
        Me.cboFont = New System.Windows.Forms.ComboBox()
        Me.lblSave = New System.Windows.Forms.Label()
        Me.lblOpen = New System.Windows.Forms.Label()
        Me.pnlsignature = New System.Windows.Forms.Panel()
        Me.WebHeader = New System.Windows.Forms.WebBrowser()
        Me.pnlsource = New System.Windows.Forms.Panel()
        Me.txtsource = New System.Windows.Forms.TextBox()
        Me.TabFooter = New System.Windows.Forms.TabPage()
        Me.lblFontForecolor3 = New System.Windows.Forms.Label()
        Me.lblFontBackColor2 = New System.Windows.Forms.Label()
        Me.lblForeArrow2 = New System.Windows.Forms.Label()
        Me.lblBackcolorArrowFooter = New System.Windows.Forms.Label()
        Me.lblInsertPicture2 = New System.Windows.Forms.Label()
        Me.lblCreateLinkFooter = New System.Windows.Forms.Label()
        Me.lblForeColorFooter = New System.Windows.Forms.Label()
        Me.lblBackColor1Footer = New System.Windows.Forms.Label()
        Me.lblTabPreviousFooter = New System.Windows.Forms.Label()
        Me.lblTabNextFooter = New System.Windows.Forms.Label()
        Me.lblNumberFooter = New System.Windows.Forms.Label()
        Me.lblBulletFooter = New System.Windows.Forms.Label()
        Me.lblRightFooter = New System.Windows.Forms.Label()
        Me.lblcenterFooter = New System.Windows.Forms.Label()
        Me.lblLeftFooter = New System.Windows.Forms.Label()
        Me.lblUnderlineFooter = New System.Windows.Forms.Label()
        Me.lblItalicFooter = New System.Windows.Forms.Label()
        Me.lblBoldFooter = New System.Windows.Forms.Label()
        Me.cboFontSizeFooter = New System.Windows.Forms.ComboBox()
        Me.cboFontFooter1 = New System.Windows.Forms.ComboBox()
        Me.lblSaveFooter = New System.Windows.Forms.Label()
        Me.lblOpenFooter = New System.Windows.Forms.Label()
        Me.pnlfootersignature = New System.Windows.Forms.Panel()
        Me.webFooter = New System.Windows.Forms.WebBrowser()
        Me.pnlfootersource = New System.Windows.Forms.Panel()
        Me.txtsource1 = New System.Windows.Forms.TextBox()
        Me.lblDefault = New System.Windows.Forms.LinkLabel()
        Me.lblMergeHdr = New System.Windows.Forms.LinkLabel()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.lblMailSubject = New System.Windows.Forms.Label()
        Me.lblHeader1 = New System.Windows.Forms.Label()
        Me.TabPreview = New System.Windows.Forms.TabPage()
        Me.pnlline = New System.Windows.Forms.Panel()
        Me.WebPreview = New System.Windows.Forms.WebBrowser()
        Me.cboEntryId = New System.Windows.Forms.ComboBox()
        Me.lblcontactss = New System.Windows.Forms.Label()
        Me.lblTotal2 = New System.Windows.Forms.Label()
        Me.lblRecNext = New System.Windows.Forms.Label()
        Me.lblRecPrevious = New System.Windows.Forms.Label()
        Me.cboTo = New System.Windows.Forms.ComboBox()
        Me.blTo = New System.Windows.Forms.Label()
        Me.PnlCenter6 = New System.Windows.Forms.Panel()
        Me.lblBack4 = New System.Windows.Forms.Button()
        Me.btnback4 = New System.Windows.Forms.Label()
        Me.TabProcess = New System.Windows.Forms.TabControl()
        Me.TabSwipeProcess = New System.Windows.Forms.TabPage()
        Me.lblSend4 = New System.Windows.Forms.Button()
        Me.btnsend4 = New System.Windows.Forms.Label()
        Me.lblHelp5 = New System.Windows.Forms.Label()
        Me.lblSwipeProcess = New System.Windows.Forms.Label()
        Me.prgBar = New System.Windows.Forms.ProgressBar()
        Me.lblswipestatus = New System.Windows.Forms.Label()
        Me.lblSwipeHeader = New System.Windows.Forms.Label()
        Me.PnlCenter7 = New System.Windows.Forms.Panel()
        Me.lblNext6 = New System.Windows.Forms.Button()
        Me.lblBack6 = New System.Windows.Forms.Button()
        Me.btnnext6 = New System.Windows.Forms.Label()
        Me.btnback6 = New System.Windows.Forms.Label()
        Me.lblHelp7 = New System.Windows.Forms.Label()
        Me.lblSelect3 = New System.Windows.Forms.Label()
        Me.lblSelect2 = New System.Windows.Forms.Label()
        Me.TabSelection = New System.Windows.Forms.TabControl()
        Me.TabContactsSelection = New System.Windows.Forms.TabPage()
        Me.dgvContacts = New System.Windows.Forms.DataGridView()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblContactsSelect = New System.Windows.Forms.Label()
        Me.PnlCenter8 = New System.Windows.Forms.Panel()
        Me.lblNext8 = New System.Windows.Forms.Button()
        Me.lblBack8 = New System.Windows.Forms.Button()
        Me.btnback8 = New System.Windows.Forms.Label()
        Me.btnnext8 = New System.Windows.Forms.Label()
        Me.PrgConProcess = New System.Windows.Forms.ProgressBar()
        Me.lblSelFolder1 = New System.Windows.Forms.Label()
        Me.lblHelp8 = New System.Windows.Forms.Label()
        Me.grbOther = New System.Windows.Forms.GroupBox()
        Me.chkOtherFax = New System.Windows.Forms.CheckBox()
        Me.chkOtherPhone = New System.Windows.Forms.CheckBox()
        Me.chkOtherCountry = New System.Windows.Forms.CheckBox()
        Me.chkOtherState = New System.Windows.Forms.CheckBox()
        Me.chkOtherzip = New System.Windows.Forms.CheckBox()
        Me.chkOtherCity = New System.Windows.Forms.CheckBox()
        Me.chkOtherAddress = New System.Windows.Forms.CheckBox()
        Me.grbHome = New System.Windows.Forms.GroupBox()
        Me.chkHomeFax = New System.Windows.Forms.CheckBox()
        Me.chkHomePhone = New System.Windows.Forms.CheckBox()
        Me.chkHomeCountry = New System.Windows.Forms.CheckBox()
        Me.chkHomeState = New System.Windows.Forms.CheckBox()
        Me.chkHomeZip = New System.Windows.Forms.CheckBox()
        Me.chkHomeCity = New System.Windows.Forms.CheckBox()
        Me.chkHomeAddress = New System.Windows.Forms.CheckBox()
        Me.grbBusiness = New System.Windows.Forms.GroupBox()
        Me.chkFax = New System.Windows.Forms.CheckBox()
        Me.chkPhone = New System.Windows.Forms.CheckBox()
        Me.chkCountry = New System.Windows.Forms.CheckBox()
        Me.chkState = New System.Windows.Forms.CheckBox()
        Me.chkZip = New System.Windows.Forms.CheckBox()
        Me.chkCity = New System.Windows.Forms.CheckBox()
        Me.chkAddress = New System.Windows.Forms.CheckBox()
        Me.chkCompany = New System.Windows.Forms.CheckBox()
        Me.grbHeader = New System.Windows.Forms.GroupBox()
        Me.chkWebPage = New System.Windows.Forms.CheckBox()
        Me.chkMobile = New System.Windows.Forms.CheckBox()
        Me.chkJob = New System.Windows.Forms.CheckBox()
        Me.chkEmailAddress2 = New System.Windows.Forms.CheckBox()
        Me.chkEmailAddress = New System.Windows.Forms.CheckBox()
        Me.chkLastName = New System.Windows.Forms.CheckBox()
        Me.ChkMiddle = New System.Windows.Forms.CheckBox()
        Me.chkFirstName = New System.Windows.Forms.CheckBox()
        Me.pnlTopChooser = New System.Windows.Forms.Panel()
        Me.lblChooser2 = New System.Windows.Forms.Label()
        Me.lblchooser1 = New System.Windows.Forms.Label()
        Me.lblSelFolder2 = New System.Windows.Forms.Label()
        Me.PnlCenter5 = New System.Windows.Forms.Panel()
        Me.lblBack3 = New System.Windows.Forms.Button()
        Me.btnBack3 = New System.Windows.Forms.Label()
        Me.TabSendMail = New System.Windows.Forms.TabControl()
        Me.TabSendMails = New System.Windows.Forms.TabPage()
        Me.lblCancel2 = New System.Windows.Forms.Button()
        Me.btncancel2 = New System.Windows.Forms.Label()
        Me.lblHelp4 = New System.Windows.Forms.Label()
        Me.lblprocess = New System.Windows.Forms.Label()
        Me.prgbar1 = New System.Windows.Forms.ProgressBar()
        Me.lblstatus = New System.Windows.Forms.Label()
        Me.lblSend = New System.Windows.Forms.Label()
        Me.lblSendMails = New System.Windows.Forms.Label()
        Me.PnlCenter3 = New System.Windows.Forms.Panel()
        Me.lblView = New System.Windows.Forms.Button()
        Me.btnnext16 = New System.Windows.Forms.Label()
        Me.lblURL = New System.Windows.Forms.Label()
        Me.lblHelp1 = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblNext3 = New System.Windows.Forms.Label()
        Me.lblContacts7 = New System.Windows.Forms.Label()
        Me.lblBrowse2 = New System.Windows.Forms.Label()
        Me.txtFolder2 = New System.Windows.Forms.TextBox()
        Me.lblContacts4 = New System.Windows.Forms.Label()
        Me.lblNext2 = New System.Windows.Forms.Label()
        Me.lblContacts3 = New System.Windows.Forms.Label()
        Me.lblBrowse1 = New System.Windows.Forms.Label()
        Me.txtFolder1 = New System.Windows.Forms.TextBox()
        Me.lblContacts2 = New System.Windows.Forms.Label()
        Me.lblnext1 = New System.Windows.Forms.Label()
        Me.lblSwipedCount = New System.Windows.Forms.Label()
        Me.lblSwipeEmail = New System.Windows.Forms.Label()
        Me.lblSelect = New System.Windows.Forms.Label()
        Me.dgvSwiped = New System.Windows.Forms.DataGridView()
        Me.lblswipe = New System.Windows.Forms.Label()
        Me.lbltop = New System.Windows.Forms.Label()
        Me.PnlCenter4 = New System.Windows.Forms.Panel()
        Me.lblRemove = New System.Windows.Forms.Button()
        Me.lblAdd = New System.Windows.Forms.Button()
        Me.lblNext = New System.Windows.Forms.Button()
        Me.lblBack2 = New System.Windows.Forms.Button()
        Me.btnnext = New System.Windows.Forms.Label()
        Me.btnback2 = New System.Windows.Forms.Label()
        Me.lblSelected2 = New System.Windows.Forms.Label()
        Me.lblSelectedFolder = New System.Windows.Forms.Label()
        Me.lblHelp3 = New System.Windows.Forms.Label()
        Me.PrgScanProcess = New System.Windows.Forms.ProgressBar()
        Me.dgvRight = New System.Windows.Forms.DataGridView()
        Me.dgvLeft = New System.Windows.Forms.DataGridView()
        Me.lblSelectedFields = New System.Windows.Forms.Label()
        Me.lblContactFields = New System.Windows.Forms.Label()
        Me.lblfields = New System.Windows.Forms.Label()
        Me.tmrSMTP = New System.Windows.Forms.Timer(Me.components)
        Me.tmrWait = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipContacts = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PnlCenter1.SuspendLayout()
        Me.pnlTrial.SuspendLayout()
        Me.PnlCenter2.SuspendLayout()
        Me.TabSend.SuspendLayout()
        Me.TabUpdater.SuspendLayout()
        Me.pnlupdater.SuspendLayout()
        Me.TabHeader.SuspendLayout()
        Me.TabHead.SuspendLayout()
        Me.TabHeaderr.SuspendLayout()
        Me.pnlsignature.SuspendLayout()
        Me.pnlsource.SuspendLayout()
        Me.TabFooter.SuspendLayout()
        Me.pnlfootersignature.SuspendLayout()
        Me.pnlfootersource.SuspendLayout()
        Me.TabPreview.SuspendLayout()
        Me.PnlCenter6.SuspendLayout()
        Me.TabProcess.SuspendLayout()
        Me.TabSwipeProcess.SuspendLayout()
        Me.PnlCenter7.SuspendLayout()
        Me.TabSelection.SuspendLayout()
        Me.TabContactsSelection.SuspendLayout()
        CType(Me.dgvContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCenter8.SuspendLayout()
        Me.grbOther.SuspendLayout()
        Me.grbHome.SuspendLayout()
        Me.grbBusiness.SuspendLayout()
        Me.grbHeader.SuspendLayout()
        Me.pnlTopChooser.SuspendLayout()
        Me.PnlCenter5.SuspendLayout()
        Me.TabSendMail.SuspendLayout()
        Me.TabSendMails.SuspendLayout()
        Me.PnlCenter3.SuspendLayout()
        CType(Me.dgvSwiped, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PnlCenter4.SuspendLayout()
        CType(Me.dgvRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcontact1
        '
        Me.lblcontact1.AutoSize = True
        Me.lblcontact1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblcontact1.Location = New System.Drawing.Point(18, 14)
        Me.lblcontact1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcontact1.Name = "lblcontact1"
        Me.lblcontact1.Size = New System.Drawing.Size(301, 20)
        Me.lblcontact1.TabIndex = 0
        Me.lblcontact1.Text = "Choose Outlook Contacts folder(s)"
        '
        'chkAllFolders
        '
        Me.chkAllFolders.AutoSize = True
        Me.chkAllFolders.Location = New System.Drawing.Point(328, 14)
        Me.chkAllFolders.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkAllFolders.Name = "chkAllFolders"
        Me.chkAllFolders.Size = New System.Drawing.Size(109, 24)
        Me.chkAllFolders.TabIndex = 1
        Me.chkAllFolders.Text = "All Folders"
        Me.chkAllFolders.UseVisualStyleBackColor = True
        '
        'trvFolders
        '
        Me.trvFolders.CheckBoxes = True
        Me.trvFolders.FullRowSelect = True
        Me.trvFolders.ItemHeight = 22
        Me.trvFolders.Location = New System.Drawing.Point(18, 58)
        Me.trvFolders.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.trvFolders.Name = "trvFolders"
        Me.trvFolders.RightToLeftLayout = True
        Me.trvFolders.Size = New System.Drawing.Size(349, 403)
        Me.trvFolders.TabIndex = 17
        '
        'lblupdate1
        '
        Me.lblupdate1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblupdate1.Image = My.Resources.Resources.arrow_1_
        Me.lblupdate1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblupdate1.Location = New System.Drawing.Point(413, 112)
        Me.lblupdate1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblupdate1.Name = "lblupdate1"
        Me.lblupdate1.Size = New System.Drawing.Size(374, 21)
        Me.lblupdate1.TabIndex = 18
        Me.lblupdate1.Text = "      Update All Contacts in the chosen folder(s)."
        '
        'lblUpdate2
        '
        Me.lblUpdate2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdate2.Image = My.Resources.Resources.arrow_1_
        Me.lblUpdate2.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblUpdate2.Location = New System.Drawing.Point(413, 166)
        Me.lblUpdate2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUpdate2.Name = "lblUpdate2"
        Me.lblUpdate2.Size = New System.Drawing.Size(425, 28)
        Me.lblUpdate2.TabIndex = 19
        Me.lblUpdate2.Text = "      Update Selective Contacts in the chosen folder(s)."
        '
        'lblUpdate3
        '
        Me.lblUpdate3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdate3.Image = My.Resources.Resources.arrow_1_
        Me.lblUpdate3.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblUpdate3.Location = New System.Drawing.Point(413, 218)
        Me.lblUpdate3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUpdate3.Name = "lblUpdate3"
        Me.lblUpdate3.Size = New System.Drawing.Size(393, 28)
        Me.lblUpdate3.TabIndex = 20
        Me.lblUpdate3.Text = "      Update incomplete/blank fields in Contacts."
        '
        'lblUpdate4
        '
        Me.lblUpdate4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdate4.Image = My.Resources.Resources.arrow_1_
        Me.lblUpdate4.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblUpdate4.Location = New System.Drawing.Point(413, 271)
        Me.lblUpdate4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUpdate4.Name = "lblUpdate4"
        Me.lblUpdate4.Size = New System.Drawing.Size(338, 28)
        Me.lblUpdate4.TabIndex = 21
        Me.lblUpdate4.Text = "      Update Contacts that are updated before   "
        '
        'cboLastUpdated
        '
        Me.cboLastUpdated.FormattingEnabled = True
        Me.cboLastUpdated.Items.AddRange(New Object() {"2", "3", "6", "12"})
        Me.cboLastUpdated.Location = New System.Drawing.Point(737, 266)
        Me.cboLastUpdated.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboLastUpdated.Name = "cboLastUpdated"
        Me.cboLastUpdated.Size = New System.Drawing.Size(57, 28)
        Me.cboLastUpdated.TabIndex = 22
        '
        'PnlCenter1
        '
        Me.PnlCenter1.Controls.Add(Me.pnlTrial)
        Me.PnlCenter1.Controls.Add(Me.lblmonth)
        Me.PnlCenter1.Controls.Add(Me.PrgContactProcess)
        Me.PnlCenter1.Controls.Add(Me.lblUpdate5)
        Me.PnlCenter1.Controls.Add(Me.cboLastUpdated)
        Me.PnlCenter1.Controls.Add(Me.lblUpdate4)
        Me.PnlCenter1.Controls.Add(Me.lblUpdate3)
        Me.PnlCenter1.Controls.Add(Me.lblUpdate2)
        Me.PnlCenter1.Controls.Add(Me.lblupdate1)
        Me.PnlCenter1.Controls.Add(Me.trvFolders)
        Me.PnlCenter1.Controls.Add(Me.chkAllFolders)
        Me.PnlCenter1.Controls.Add(Me.lblcontact1)
        Me.PnlCenter1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlCenter1.Location = New System.Drawing.Point(0, 0)
        Me.PnlCenter1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlCenter1.Name = "PnlCenter1"
        Me.PnlCenter1.Size = New System.Drawing.Size(947, 585)
        Me.PnlCenter1.TabIndex = 23
        Me.PnlCenter1.Tag = "contacts"
        '
        'pnlTrial
        '
        Me.pnlTrial.BackColor = System.Drawing.Color.DarkGray
        Me.pnlTrial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTrial.Controls.Add(Me.lblClose)
        Me.pnlTrial.Controls.Add(Me.lblPurchase)
        Me.pnlTrial.Controls.Add(Me.lbltrlMsg)
        Me.pnlTrial.Location = New System.Drawing.Point(200, 138)
        Me.pnlTrial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTrial.Name = "pnlTrial"
        Me.pnlTrial.Size = New System.Drawing.Size(606, 98)
        Me.pnlTrial.TabIndex = 33
        Me.pnlTrial.Visible = False
        '
        'lblClose
        '
        Me.lblClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblClose.Location = New System.Drawing.Point(336, 59)
        Me.lblClose.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(94, 29)
        Me.lblClose.TabIndex = 2
        Me.lblClose.Text = "Close"
        '
        'lblPurchase
        '
        Me.lblPurchase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPurchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblPurchase.Location = New System.Drawing.Point(186, 59)
        Me.lblPurchase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPurchase.Name = "lblPurchase"
        Me.lblPurchase.Size = New System.Drawing.Size(94, 29)
        Me.lblPurchase.TabIndex = 1
        Me.lblPurchase.Text = "Purchase"
        '
        'lbltrlMsg
        '
        Me.lbltrlMsg.Location = New System.Drawing.Point(37, 16)
        Me.lbltrlMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltrlMsg.Name = "lbltrlMsg"
        Me.lbltrlMsg.Size = New System.Drawing.Size(532, 35)
        Me.lbltrlMsg.TabIndex = 0
        Me.lbltrlMsg.Text = "Only <> Emails can be added to the Outlook Contacts during Trial version"
        '
        'lblmonth
        '
        Me.lblmonth.Location = New System.Drawing.Point(801, 269)
        Me.lblmonth.Name = "lblmonth"
        Me.lblmonth.Size = New System.Drawing.Size(71, 40)
        Me.lblmonth.TabIndex = 25
        Me.lblmonth.Text = "months."
        '
        'PrgContactProcess
        '
        Me.PrgContactProcess.Location = New System.Drawing.Point(641, 481)
        Me.PrgContactProcess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PrgContactProcess.Name = "PrgContactProcess"
        Me.PrgContactProcess.Size = New System.Drawing.Size(233, 20)
        Me.PrgContactProcess.TabIndex = 24
        Me.PrgContactProcess.Visible = False
        '
        'lblUpdate5
        '
        Me.lblUpdate5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUpdate5.Image = My.Resources.Resources.arrow_1_
        Me.lblUpdate5.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblUpdate5.Location = New System.Drawing.Point(413, 325)
        Me.lblUpdate5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUpdate5.Name = "lblUpdate5"
        Me.lblUpdate5.Size = New System.Drawing.Size(393, 28)
        Me.lblUpdate5.TabIndex = 23
        Me.lblUpdate5.Text = "      Update Contacts that are never been updated."
        '
        'PnlCenter2
        '
        Me.PnlCenter2.Controls.Add(Me.lblBack)
        Me.PnlCenter2.Controls.Add(Me.btnback)
        Me.PnlCenter2.Controls.Add(Me.TabSend)
        Me.PnlCenter2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlCenter2.Location = New System.Drawing.Point(0, 0)
        Me.PnlCenter2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlCenter2.Name = "PnlCenter2"
        Me.PnlCenter2.Size = New System.Drawing.Size(947, 585)
        Me.PnlCenter2.TabIndex = 23
        Me.PnlCenter2.Tag = "updater"
        '
        'lblBack
        '
        Me.lblBack.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBack.Location = New System.Drawing.Point(46, 544)
        Me.lblBack.Name = "lblBack"
        Me.lblBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBack.Size = New System.Drawing.Size(67, 29)
        Me.lblBack.TabIndex = 65
        Me.lblBack.Text = "Back"
        Me.lblBack.UseVisualStyleBackColor = True
        '
        'btnback
        '
        Me.btnback.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnback.Image = My.Resources.Resources.back_arrow
        Me.btnback.Location = New System.Drawing.Point(19, 548)
        Me.btnback.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnback.Name = "btnback"
        Me.btnback.Size = New System.Drawing.Size(27, 22)
        Me.btnback.TabIndex = 53
        '
        'TabSend
        '
        Me.TabSend.Controls.Add(Me.TabUpdater)
        Me.TabSend.Controls.Add(Me.TabHeader)
        Me.TabSend.Controls.Add(Me.TabPreview)
        Me.TabSend.Location = New System.Drawing.Point(18, 19)
        Me.TabSend.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSend.Name = "TabSend"
        Me.TabSend.SelectedIndex = 0
        Me.TabSend.Size = New System.Drawing.Size(908, 526)
        Me.TabSend.TabIndex = 0
        '
        'TabUpdater
        '
        Me.TabUpdater.Controls.Add(Me.lblHelp)
        Me.TabUpdater.Controls.Add(Me.pnlupdater)
        Me.TabUpdater.Controls.Add(Me.lblSmtpSettings)
        Me.TabUpdater.Controls.Add(Me.lblSend2img)
        Me.TabUpdater.Controls.Add(Me.lblsend2)
        Me.TabUpdater.Controls.Add(Me.lblsend1img)
        Me.TabUpdater.Controls.Add(Me.lblsend1)
        Me.TabUpdater.Controls.Add(Me.chkUpType)
        Me.TabUpdater.Controls.Add(Me.lblupdater1)
        Me.TabUpdater.Location = New System.Drawing.Point(4, 29)
        Me.TabUpdater.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabUpdater.Name = "TabUpdater"
        Me.TabUpdater.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabUpdater.Size = New System.Drawing.Size(900, 493)
        Me.TabUpdater.TabIndex = 0
        Me.TabUpdater.Text = "Updater"
        Me.TabUpdater.UseVisualStyleBackColor = True
        '
        'lblHelp
        '
        Me.lblHelp.Image = My.Resources.Resources.help1
        Me.lblHelp.Location = New System.Drawing.Point(26, 258)
        Me.lblHelp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(30, 42)
        Me.lblHelp.TabIndex = 8
        '
        'pnlupdater
        '
        Me.pnlupdater.Controls.Add(Me.lblTotalcontacts)
        Me.pnlupdater.Controls.Add(Me.lblSelected)
        Me.pnlupdater.Controls.Add(Me.lblContacts6)
        Me.pnlupdater.Controls.Add(Me.lblcontacts5)
        Me.pnlupdater.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlupdater.Location = New System.Drawing.Point(4, 394)
        Me.pnlupdater.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlupdater.Name = "pnlupdater"
        Me.pnlupdater.Size = New System.Drawing.Size(892, 94)
        Me.pnlupdater.TabIndex = 7
        '
        'lblTotalcontacts
        '
        Me.lblTotalcontacts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblTotalcontacts.Location = New System.Drawing.Point(219, 40)
        Me.lblTotalcontacts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalcontacts.Name = "lblTotalcontacts"
        Me.lblTotalcontacts.Size = New System.Drawing.Size(636, 31)
        Me.lblTotalcontacts.TabIndex = 4
        '
        'lblSelected
        '
        Me.lblSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblSelected.Location = New System.Drawing.Point(219, 15)
        Me.lblSelected.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelected.Name = "lblSelected"
        Me.lblSelected.Size = New System.Drawing.Size(636, 31)
        Me.lblSelected.TabIndex = 3
        Me.lblSelected.Text = "Contacts"
        '
        'lblContacts6
        '
        Me.lblContacts6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblContacts6.Location = New System.Drawing.Point(4, 46)
        Me.lblContacts6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblContacts6.Name = "lblContacts6"
        Me.lblContacts6.Size = New System.Drawing.Size(206, 31)
        Me.lblContacts6.TabIndex = 2
        Me.lblContacts6.Text = "Selected Contacts(s)    :"
        '
        'lblcontacts5
        '
        Me.lblcontacts5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblcontacts5.Location = New System.Drawing.Point(4, 15)
        Me.lblcontacts5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcontacts5.Name = "lblcontacts5"
        Me.lblcontacts5.Size = New System.Drawing.Size(206, 31)
        Me.lblcontacts5.TabIndex = 1
        Me.lblcontacts5.Text = "Selected Folder(s)    :"
        '
        'lblSmtpSettings
        '
        Me.lblSmtpSettings.Location = New System.Drawing.Point(644, 165)
        Me.lblSmtpSettings.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSmtpSettings.Name = "lblSmtpSettings"
        Me.lblSmtpSettings.Size = New System.Drawing.Size(71, 21)
        Me.lblSmtpSettings.TabIndex = 6
        Me.lblSmtpSettings.TabStop = True
        Me.lblSmtpSettings.Text = "Settings"
        '
        'lblSend2img
        '
        Me.lblSend2img.Image = My.Resources.Resources.arrow_1_
        Me.lblSend2img.Location = New System.Drawing.Point(192, 158)
        Me.lblSend2img.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSend2img.Name = "lblSend2img"
        Me.lblSend2img.Size = New System.Drawing.Size(42, 35)
        Me.lblSend2img.TabIndex = 5
        '
        'lblsend2
        '
        Me.lblsend2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblsend2.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblsend2.Location = New System.Drawing.Point(243, 165)
        Me.lblsend2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsend2.Name = "lblsend2"
        Me.lblsend2.Size = New System.Drawing.Size(408, 28)
        Me.lblsend2.TabIndex = 4
        Me.lblsend2.Text = "Send Update Form via ContactsClinic SMTP."
        '
        'lblsend1img
        '
        Me.lblsend1img.Image = My.Resources.Resources.arrow_1_
        Me.lblsend1img.Location = New System.Drawing.Point(192, 106)
        Me.lblsend1img.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsend1img.Name = "lblsend1img"
        Me.lblsend1img.Size = New System.Drawing.Size(42, 35)
        Me.lblsend1img.TabIndex = 3
        '
        'lblsend1
        '
        Me.lblsend1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblsend1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblsend1.Location = New System.Drawing.Point(243, 114)
        Me.lblsend1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsend1.Name = "lblsend1"
        Me.lblsend1.Size = New System.Drawing.Size(408, 28)
        Me.lblsend1.TabIndex = 2
        Me.lblsend1.Text = "Send Update Form via Outlook Outbox."
        '
        'chkUpType
        '
        Me.chkUpType.Location = New System.Drawing.Point(622, 14)
        Me.chkUpType.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkUpType.Name = "chkUpType"
        Me.chkUpType.Size = New System.Drawing.Size(262, 32)
        Me.chkUpType.TabIndex = 1
        Me.chkUpType.Text = "Send Mail by Form Method"
        Me.chkUpType.UseVisualStyleBackColor = True
        Me.chkUpType.Visible = False
        '
        'lblupdater1
        '
        Me.lblupdater1.Location = New System.Drawing.Point(9, 19)
        Me.lblupdater1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblupdater1.Name = "lblupdater1"
        Me.lblupdater1.Size = New System.Drawing.Size(615, 41)
        Me.lblupdater1.TabIndex = 0
        Me.lblupdater1.Text = "You may send the ""Contacts Update"" form through anyone of the following options."
        '
        'TabHeader
        '
        Me.TabHeader.Controls.Add(Me.lblVieww)
        Me.TabHeader.Controls.Add(Me.TabHead)
        Me.TabHeader.Controls.Add(Me.lblDefault)
        Me.TabHeader.Controls.Add(Me.lblMergeHdr)
        Me.TabHeader.Controls.Add(Me.txtSubject)
        Me.TabHeader.Controls.Add(Me.lblMailSubject)
        Me.TabHeader.Controls.Add(Me.lblHeader1)
        Me.TabHeader.Location = New System.Drawing.Point(4, 29)
        Me.TabHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabHeader.Name = "TabHeader"
        Me.TabHeader.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabHeader.Size = New System.Drawing.Size(900, 493)
        Me.TabHeader.TabIndex = 1
        Me.TabHeader.Text = "Header/Footer"
        Me.TabHeader.UseVisualStyleBackColor = True
        '
        'lblVieww
        '
        Me.lblVieww.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblVieww.Location = New System.Drawing.Point(770, 452)
        Me.lblVieww.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVieww.Name = "lblVieww"
        Me.lblVieww.Size = New System.Drawing.Size(111, 22)
        Me.lblVieww.TabIndex = 6
        Me.lblVieww.TabStop = True
        Me.lblVieww.Text = "View Source"
        '
        'TabHead
        '
        Me.TabHead.Controls.Add(Me.TabHeaderr)
        Me.TabHead.Controls.Add(Me.TabFooter)
        Me.TabHead.Location = New System.Drawing.Point(10, 106)
        Me.TabHead.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabHead.Name = "TabHead"
        Me.TabHead.SelectedIndex = 0
        Me.TabHead.Size = New System.Drawing.Size(870, 346)
        Me.TabHead.TabIndex = 5
        '
        'TabHeaderr
        '
        Me.TabHeaderr.Controls.Add(Me.lblForeArrow)
        Me.TabHeaderr.Controls.Add(Me.lblBackcolorArrow)
        Me.TabHeaderr.Controls.Add(Me.lblInsertPicture)
        Me.TabHeaderr.Controls.Add(Me.lblCreateLink)
        Me.TabHeaderr.Controls.Add(Me.lblFontForecolor2)
        Me.TabHeaderr.Controls.Add(Me.lblForeColor2)
        Me.TabHeaderr.Controls.Add(Me.lblFontBackColor)
        Me.TabHeaderr.Controls.Add(Me.lblBackColor1)
        Me.TabHeaderr.Controls.Add(Me.lblTabPrevious)
        Me.TabHeaderr.Controls.Add(Me.lblTabNext)
        Me.TabHeaderr.Controls.Add(Me.lblNumber)
        Me.TabHeaderr.Controls.Add(Me.lblBullet)
        Me.TabHeaderr.Controls.Add(Me.lblRight)
        Me.TabHeaderr.Controls.Add(Me.lblcenter)
        Me.TabHeaderr.Controls.Add(Me.lblLeft)
        Me.TabHeaderr.Controls.Add(Me.lblUnderline)
        Me.TabHeaderr.Controls.Add(Me.lblItalic)
        Me.TabHeaderr.Controls.Add(Me.lblBold)
        Me.TabHeaderr.Controls.Add(Me.cboFontSize)
        Me.TabHeaderr.Controls.Add(Me.cboFont)
        Me.TabHeaderr.Controls.Add(Me.lblSave)
        Me.TabHeaderr.Controls.Add(Me.lblOpen)
        Me.TabHeaderr.Controls.Add(Me.pnlsignature)
        Me.TabHeaderr.Controls.Add(Me.pnlsource)
        Me.TabHeaderr.Location = New System.Drawing.Point(4, 29)
        Me.TabHeaderr.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabHeaderr.Name = "TabHeaderr"
        Me.TabHeaderr.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabHeaderr.Size = New System.Drawing.Size(862, 313)
        Me.TabHeaderr.TabIndex = 0
        Me.TabHeaderr.Text = "Header"
        Me.TabHeaderr.UseVisualStyleBackColor = True
        '
        'lblForeArrow
        '
        Me.lblForeArrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblForeArrow.Image = My.Resources.Resources.arrow
        Me.lblForeArrow.Location = New System.Drawing.Point(757, 12)
        Me.lblForeArrow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblForeArrow.Name = "lblForeArrow"
        Me.lblForeArrow.Size = New System.Drawing.Size(12, 12)
        Me.lblForeArrow.TabIndex = 23
        '
        'lblBackcolorArrow
        '
        Me.lblBackcolorArrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBackcolorArrow.Image = My.Resources.Resources.arrow
        Me.lblBackcolorArrow.Location = New System.Drawing.Point(708, 14)
        Me.lblBackcolorArrow.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBackcolorArrow.Name = "lblBackcolorArrow"
        Me.lblBackcolorArrow.Size = New System.Drawing.Size(12, 12)
        Me.lblBackcolorArrow.TabIndex = 22
        '
        'lblInsertPicture
        '
        Me.lblInsertPicture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInsertPicture.Image = My.Resources.Resources.picture
        Me.lblInsertPicture.Location = New System.Drawing.Point(814, 5)
        Me.lblInsertPicture.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInsertPicture.Name = "lblInsertPicture"
        Me.lblInsertPicture.Size = New System.Drawing.Size(35, 32)
        Me.lblInsertPicture.TabIndex = 21
        '
        'lblCreateLink
        '
        Me.lblCreateLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCreateLink.Image = My.Resources.Resources.world_link
        Me.lblCreateLink.Location = New System.Drawing.Point(778, 5)
        Me.lblCreateLink.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCreateLink.Name = "lblCreateLink"
        Me.lblCreateLink.Size = New System.Drawing.Size(35, 32)
        Me.lblCreateLink.TabIndex = 20
        '
        'lblFontForecolor2
        '
        Me.lblFontForecolor2.BackColor = System.Drawing.Color.Black
        Me.lblFontForecolor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontForecolor2.Location = New System.Drawing.Point(729, 26)
        Me.lblFontForecolor2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFontForecolor2.Name = "lblFontForecolor2"
        Me.lblFontForecolor2.Size = New System.Drawing.Size(26, 4)
        Me.lblFontForecolor2.TabIndex = 19
        '
        'lblForeColor2
        '
        Me.lblForeColor2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblForeColor2.Image = My.Resources.Resources.a
        Me.lblForeColor2.Location = New System.Drawing.Point(726, 8)
        Me.lblForeColor2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblForeColor2.Name = "lblForeColor2"
        Me.lblForeColor2.Size = New System.Drawing.Size(35, 20)
        Me.lblForeColor2.TabIndex = 18
        '
        'lblFontBackColor
        '
        Me.lblFontBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontBackColor.Location = New System.Drawing.Point(675, 26)
        Me.lblFontBackColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFontBackColor.Name = "lblFontBackColor"
        Me.lblFontBackColor.Size = New System.Drawing.Size(26, 4)
        Me.lblFontBackColor.TabIndex = 17
        '
        'lblBackColor1
        '
        Me.lblBackColor1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBackColor1.Image = My.Resources.Resources.color_select
        Me.lblBackColor1.Location = New System.Drawing.Point(675, 8)
        Me.lblBackColor1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBackColor1.Name = "lblBackColor1"
        Me.lblBackColor1.Size = New System.Drawing.Size(28, 20)
        Me.lblBackColor1.TabIndex = 16
        '
        'lblTabPrevious
        '
        Me.lblTabPrevious.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTabPrevious.Image = My.Resources.Resources.right_indent
        Me.lblTabPrevious.Location = New System.Drawing.Point(638, 8)
        Me.lblTabPrevious.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTabPrevious.Name = "lblTabPrevious"
        Me.lblTabPrevious.Size = New System.Drawing.Size(35, 32)
        Me.lblTabPrevious.TabIndex = 15
        '
        'lblTabNext
        '
        Me.lblTabNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTabNext.Image = My.Resources.Resources.left_indent
        Me.lblTabNext.Location = New System.Drawing.Point(603, 8)
        Me.lblTabNext.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTabNext.Name = "lblTabNext"
        Me.lblTabNext.Size = New System.Drawing.Size(35, 32)
        Me.lblTabNext.TabIndex = 14
        '
        'lblNumber
        '
        Me.lblNumber.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNumber.Image = My.Resources.Resources.number2
        Me.lblNumber.Location = New System.Drawing.Point(570, 8)
        Me.lblNumber.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(35, 32)
        Me.lblNumber.TabIndex = 13
        '
        'lblBullet
        '
        Me.lblBullet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBullet.Image = My.Resources.Resources.bullet2
        Me.lblBullet.Location = New System.Drawing.Point(540, 8)
        Me.lblBullet.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBullet.Name = "lblBullet"
        Me.lblBullet.Size = New System.Drawing.Size(35, 32)
        Me.lblBullet.TabIndex = 12
        '
        'lblRight
        '
        Me.lblRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRight.Image = My.Resources.Resources.text_align_right_16
        Me.lblRight.Location = New System.Drawing.Point(505, 8)
        Me.lblRight.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.Size = New System.Drawing.Size(35, 32)
        Me.lblRight.TabIndex = 11
        '
        'lblcenter
        '
        Me.lblcenter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblcenter.Image = My.Resources.Resources.text_align_center_16
        Me.lblcenter.Location = New System.Drawing.Point(471, 8)
        Me.lblcenter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcenter.Name = "lblcenter"
        Me.lblcenter.Size = New System.Drawing.Size(35, 32)
        Me.lblcenter.TabIndex = 10
        '
        'lblLeft
        '
        Me.lblLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLeft.Image = My.Resources.Resources.text_align_left_16
        Me.lblLeft.Location = New System.Drawing.Point(435, 8)
        Me.lblLeft.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New System.Drawing.Size(35, 32)
        Me.lblLeft.TabIndex = 9
        '
        'lblUnderline
        '
        Me.lblUnderline.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUnderline.Image = My.Resources.Resources.underline
        Me.lblUnderline.Location = New System.Drawing.Point(397, 9)
        Me.lblUnderline.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnderline.Name = "lblUnderline"
        Me.lblUnderline.Size = New System.Drawing.Size(35, 32)
        Me.lblUnderline.TabIndex = 8
        '
        'lblItalic
        '
        Me.lblItalic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItalic.Image = My.Resources.Resources.italic
        Me.lblItalic.Location = New System.Drawing.Point(363, 8)
        Me.lblItalic.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblItalic.Name = "lblItalic"
        Me.lblItalic.Size = New System.Drawing.Size(35, 32)
        Me.lblItalic.TabIndex = 7
        '
        'lblBold
        '
        Me.lblBold.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBold.Image = My.Resources.Resources.bold
        Me.lblBold.Location = New System.Drawing.Point(330, 8)
        Me.lblBold.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBold.Name = "lblBold"
        Me.lblBold.Size = New System.Drawing.Size(35, 32)
        Me.lblBold.TabIndex = 6
        '
        'cboFontSize
        '
        Me.cboFontSize.FormattingEnabled = True
        Me.cboFontSize.Location = New System.Drawing.Point(264, 5)
        Me.cboFontSize.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Size = New System.Drawing.Size(59, 28)
        Me.cboFontSize.TabIndex = 5
        '
        'cboFont
        '
        Me.cboFont.FormattingEnabled = True
        Me.cboFont.Location = New System.Drawing.Point(76, 5)
        Me.cboFont.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(176, 28)
        Me.cboFont.TabIndex = 4
        '
        'lblSave
        '
        Me.lblSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSave.Image = My.Resources.Resources.save_gray
        Me.lblSave.Location = New System.Drawing.Point(42, 5)
        Me.lblSave.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSave.Name = "lblSave"
        Me.lblSave.Size = New System.Drawing.Size(35, 32)
        Me.lblSave.TabIndex = 3
        '
        'lblOpen
        '
        Me.lblOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpen.Image = My.Resources.Resources.open_folder
        Me.lblOpen.Location = New System.Drawing.Point(10, 5)
        Me.lblOpen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOpen.Name = "lblOpen"
        Me.lblOpen.Size = New System.Drawing.Size(32, 32)
        Me.lblOpen.TabIndex = 2
        '
        'pnlsignature
        '
        Me.pnlsignature.Controls.Add(Me.WebHeader)
        Me.pnlsignature.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlsignature.Location = New System.Drawing.Point(4, 48)
        Me.pnlsignature.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlsignature.Name = "pnlsignature"
        Me.pnlsignature.Size = New System.Drawing.Size(854, 260)
        Me.pnlsignature.TabIndex = 24
        '
        'WebHeader
        '
        Me.WebHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebHeader.Location = New System.Drawing.Point(0, 0)
        Me.WebHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.WebHeader.MinimumSize = New System.Drawing.Size(30, 31)
        Me.WebHeader.Name = "WebHeader"
        Me.WebHeader.Size = New System.Drawing.Size(854, 260)
        Me.WebHeader.TabIndex = 2
        '
        'pnlsource
        '
        Me.pnlsource.Controls.Add(Me.txtsource)
        Me.pnlsource.Location = New System.Drawing.Point(4, 41)
        Me.pnlsource.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlsource.Name = "pnlsource"
        Me.pnlsource.Size = New System.Drawing.Size(849, 265)
        Me.pnlsource.TabIndex = 25
        Me.pnlsource.Visible = False
        '
        'txtsource
        '
        Me.txtsource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtsource.Location = New System.Drawing.Point(0, 0)
        Me.txtsource.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtsource.Multiline = True
        Me.txtsource.Name = "txtsource"
        Me.txtsource.Size = New System.Drawing.Size(849, 265)
        Me.txtsource.TabIndex = 0
        '
        'TabFooter
        '
        Me.TabFooter.Controls.Add(Me.lblFontForecolor3)
        Me.TabFooter.Controls.Add(Me.lblFontBackColor2)
        Me.TabFooter.Controls.Add(Me.lblForeArrow2)
        Me.TabFooter.Controls.Add(Me.lblBackcolorArrowFooter)
        Me.TabFooter.Controls.Add(Me.lblInsertPicture2)
        Me.TabFooter.Controls.Add(Me.lblCreateLinkFooter)
        Me.TabFooter.Controls.Add(Me.lblForeColorFooter)
        Me.TabFooter.Controls.Add(Me.lblBackColor1Footer)
        Me.TabFooter.Controls.Add(Me.lblTabPreviousFooter)
        Me.TabFooter.Controls.Add(Me.lblTabNextFooter)
        Me.TabFooter.Controls.Add(Me.lblNumberFooter)
        Me.TabFooter.Controls.Add(Me.lblBulletFooter)
        Me.TabFooter.Controls.Add(Me.lblRightFooter)
        Me.TabFooter.Controls.Add(Me.lblcenterFooter)
        Me.TabFooter.Controls.Add(Me.lblLeftFooter)
        Me.TabFooter.Controls.Add(Me.lblUnderlineFooter)
        Me.TabFooter.Controls.Add(Me.lblItalicFooter)
        Me.TabFooter.Controls.Add(Me.lblBoldFooter)
        Me.TabFooter.Controls.Add(Me.cboFontSizeFooter)
        Me.TabFooter.Controls.Add(Me.cboFontFooter1)
        Me.TabFooter.Controls.Add(Me.lblSaveFooter)
        Me.TabFooter.Controls.Add(Me.lblOpenFooter)
        Me.TabFooter.Controls.Add(Me.pnlfootersignature)
        Me.TabFooter.Controls.Add(Me.pnlfootersource)
        Me.TabFooter.Location = New System.Drawing.Point(4, 29)
        Me.TabFooter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabFooter.Name = "TabFooter"
        Me.TabFooter.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabFooter.Size = New System.Drawing.Size(862, 313)
        Me.TabFooter.TabIndex = 1
        Me.TabFooter.Text = "Footer"
        Me.TabFooter.UseVisualStyleBackColor = True
        '
        'lblFontForecolor3
        '
        Me.lblFontForecolor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontForecolor3.Location = New System.Drawing.Point(734, 31)
        Me.lblFontForecolor3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFontForecolor3.Name = "lblFontForecolor3"
        Me.lblFontForecolor3.Size = New System.Drawing.Size(26, 4)
        Me.lblFontForecolor3.TabIndex = 44
        '
        'lblFontBackColor2
        '
        Me.lblFontBackColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFontBackColor2.Location = New System.Drawing.Point(676, 31)
        Me.lblFontBackColor2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFontBackColor2.Name = "lblFontBackColor2"
        Me.lblFontBackColor2.Size = New System.Drawing.Size(26, 4)
        Me.lblFontBackColor2.TabIndex = 43
        '
        'lblForeArrow2
        '
        Me.lblForeArrow2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblForeArrow2.Image = My.Resources.Resources.arrow
        Me.lblForeArrow2.Location = New System.Drawing.Point(756, 18)
        Me.lblForeArrow2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblForeArrow2.Name = "lblForeArrow2"
        Me.lblForeArrow2.Size = New System.Drawing.Size(12, 12)
        Me.lblForeArrow2.TabIndex = 42
        '
        'lblBackcolorArrowFooter
        '
        Me.lblBackcolorArrowFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBackcolorArrowFooter.Image = My.Resources.Resources.arrow
        Me.lblBackcolorArrowFooter.Location = New System.Drawing.Point(711, 18)
        Me.lblBackcolorArrowFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBackcolorArrowFooter.Name = "lblBackcolorArrowFooter"
        Me.lblBackcolorArrowFooter.Size = New System.Drawing.Size(12, 12)
        Me.lblBackcolorArrowFooter.TabIndex = 41
        '
        'lblInsertPicture2
        '
        Me.lblInsertPicture2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblInsertPicture2.Image = My.Resources.Resources.picture
        Me.lblInsertPicture2.Location = New System.Drawing.Point(818, 8)
        Me.lblInsertPicture2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInsertPicture2.Name = "lblInsertPicture2"
        Me.lblInsertPicture2.Size = New System.Drawing.Size(35, 32)
        Me.lblInsertPicture2.TabIndex = 40
        '
        'lblCreateLinkFooter
        '
        Me.lblCreateLinkFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCreateLinkFooter.Image = My.Resources.Resources.world_link
        Me.lblCreateLinkFooter.Location = New System.Drawing.Point(782, 8)
        Me.lblCreateLinkFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCreateLinkFooter.Name = "lblCreateLinkFooter"
        Me.lblCreateLinkFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblCreateLinkFooter.TabIndex = 39
        '
        'lblForeColorFooter
        '
        Me.lblForeColorFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblForeColorFooter.Image = My.Resources.Resources.a
        Me.lblForeColorFooter.Location = New System.Drawing.Point(729, 11)
        Me.lblForeColorFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblForeColorFooter.Name = "lblForeColorFooter"
        Me.lblForeColorFooter.Size = New System.Drawing.Size(35, 20)
        Me.lblForeColorFooter.TabIndex = 38
        '
        'lblBackColor1Footer
        '
        Me.lblBackColor1Footer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBackColor1Footer.Image = My.Resources.Resources.color_select
        Me.lblBackColor1Footer.Location = New System.Drawing.Point(678, 11)
        Me.lblBackColor1Footer.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBackColor1Footer.Name = "lblBackColor1Footer"
        Me.lblBackColor1Footer.Size = New System.Drawing.Size(28, 20)
        Me.lblBackColor1Footer.TabIndex = 37
        '
        'lblTabPreviousFooter
        '
        Me.lblTabPreviousFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTabPreviousFooter.Image = My.Resources.Resources.right_indent
        Me.lblTabPreviousFooter.Location = New System.Drawing.Point(640, 11)
        Me.lblTabPreviousFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTabPreviousFooter.Name = "lblTabPreviousFooter"
        Me.lblTabPreviousFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblTabPreviousFooter.TabIndex = 36
        '
        'lblTabNextFooter
        '
        Me.lblTabNextFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTabNextFooter.Image = My.Resources.Resources.left_indent
        Me.lblTabNextFooter.Location = New System.Drawing.Point(606, 11)
        Me.lblTabNextFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTabNextFooter.Name = "lblTabNextFooter"
        Me.lblTabNextFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblTabNextFooter.TabIndex = 35
        '
        'lblNumberFooter
        '
        Me.lblNumberFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNumberFooter.Image = My.Resources.Resources.number2
        Me.lblNumberFooter.Location = New System.Drawing.Point(573, 11)
        Me.lblNumberFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNumberFooter.Name = "lblNumberFooter"
        Me.lblNumberFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblNumberFooter.TabIndex = 34
        '
        'lblBulletFooter
        '
        Me.lblBulletFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBulletFooter.Image = My.Resources.Resources.bullet2
        Me.lblBulletFooter.Location = New System.Drawing.Point(543, 11)
        Me.lblBulletFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBulletFooter.Name = "lblBulletFooter"
        Me.lblBulletFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblBulletFooter.TabIndex = 33
        '
        'lblRightFooter
        '
        Me.lblRightFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRightFooter.Image = My.Resources.Resources.text_align_right_16
        Me.lblRightFooter.Location = New System.Drawing.Point(508, 11)
        Me.lblRightFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRightFooter.Name = "lblRightFooter"
        Me.lblRightFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblRightFooter.TabIndex = 32
        '
        'lblcenterFooter
        '
        Me.lblcenterFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblcenterFooter.Image = My.Resources.Resources.text_align_center_16
        Me.lblcenterFooter.Location = New System.Drawing.Point(474, 11)
        Me.lblcenterFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcenterFooter.Name = "lblcenterFooter"
        Me.lblcenterFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblcenterFooter.TabIndex = 31
        '
        'lblLeftFooter
        '
        Me.lblLeftFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLeftFooter.Image = My.Resources.Resources.text_align_left_16
        Me.lblLeftFooter.Location = New System.Drawing.Point(438, 11)
        Me.lblLeftFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLeftFooter.Name = "lblLeftFooter"
        Me.lblLeftFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblLeftFooter.TabIndex = 30
        '
        'lblUnderlineFooter
        '
        Me.lblUnderlineFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUnderlineFooter.Image = My.Resources.Resources.underline
        Me.lblUnderlineFooter.Location = New System.Drawing.Point(400, 12)
        Me.lblUnderlineFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnderlineFooter.Name = "lblUnderlineFooter"
        Me.lblUnderlineFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblUnderlineFooter.TabIndex = 29
        '
        'lblItalicFooter
        '
        Me.lblItalicFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblItalicFooter.Image = My.Resources.Resources.italic
        Me.lblItalicFooter.Location = New System.Drawing.Point(366, 11)
        Me.lblItalicFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblItalicFooter.Name = "lblItalicFooter"
        Me.lblItalicFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblItalicFooter.TabIndex = 28
        '
        'lblBoldFooter
        '
        Me.lblBoldFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBoldFooter.Image = My.Resources.Resources.bold
        Me.lblBoldFooter.Location = New System.Drawing.Point(333, 11)
        Me.lblBoldFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBoldFooter.Name = "lblBoldFooter"
        Me.lblBoldFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblBoldFooter.TabIndex = 27
        '
        'cboFontSizeFooter
        '
        Me.cboFontSizeFooter.FormattingEnabled = True
        Me.cboFontSizeFooter.Location = New System.Drawing.Point(267, 8)
        Me.cboFontSizeFooter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboFontSizeFooter.Name = "cboFontSizeFooter"
        Me.cboFontSizeFooter.Size = New System.Drawing.Size(59, 28)
        Me.cboFontSizeFooter.TabIndex = 26
        '
        'cboFontFooter1
        '
        Me.cboFontFooter1.FormattingEnabled = True
        Me.cboFontFooter1.Location = New System.Drawing.Point(80, 8)
        Me.cboFontFooter1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboFontFooter1.Name = "cboFontFooter1"
        Me.cboFontFooter1.Size = New System.Drawing.Size(176, 28)
        Me.cboFontFooter1.TabIndex = 25
        '
        'lblSaveFooter
        '
        Me.lblSaveFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSaveFooter.Image = My.Resources.Resources.save_gray
        Me.lblSaveFooter.Location = New System.Drawing.Point(45, 8)
        Me.lblSaveFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSaveFooter.Name = "lblSaveFooter"
        Me.lblSaveFooter.Size = New System.Drawing.Size(35, 32)
        Me.lblSaveFooter.TabIndex = 24
        '
        'lblOpenFooter
        '
        Me.lblOpenFooter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOpenFooter.Image = My.Resources.Resources.open_folder
        Me.lblOpenFooter.Location = New System.Drawing.Point(14, 8)
        Me.lblOpenFooter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOpenFooter.Name = "lblOpenFooter"
        Me.lblOpenFooter.Size = New System.Drawing.Size(32, 32)
        Me.lblOpenFooter.TabIndex = 23
        '
        'pnlfootersignature
        '
        Me.pnlfootersignature.Controls.Add(Me.webFooter)
        Me.pnlfootersignature.Location = New System.Drawing.Point(9, 59)
        Me.pnlfootersignature.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlfootersignature.Name = "pnlfootersignature"
        Me.pnlfootersignature.Size = New System.Drawing.Size(840, 239)
        Me.pnlfootersignature.TabIndex = 46
        '
        'webFooter
        '
        Me.webFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webFooter.Location = New System.Drawing.Point(0, 0)
        Me.webFooter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.webFooter.MinimumSize = New System.Drawing.Size(30, 31)
        Me.webFooter.Name = "webFooter"
        Me.webFooter.Size = New System.Drawing.Size(840, 239)
        Me.webFooter.TabIndex = 11
        '
        'pnlfootersource
        '
        Me.pnlfootersource.Controls.Add(Me.txtsource1)
        Me.pnlfootersource.Location = New System.Drawing.Point(4, 54)
        Me.pnlfootersource.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlfootersource.Name = "pnlfootersource"
        Me.pnlfootersource.Size = New System.Drawing.Size(850, 248)
        Me.pnlfootersource.TabIndex = 45
        Me.pnlfootersource.Visible = False
        '
        'txtsource1
        '
        Me.txtsource1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtsource1.Location = New System.Drawing.Point(0, 0)
        Me.txtsource1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtsource1.Multiline = True
        Me.txtsource1.Name = "txtsource1"
        Me.txtsource1.Size = New System.Drawing.Size(850, 248)
        Me.txtsource1.TabIndex = 2
        '
        'lblDefault
        '
        Me.lblDefault.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblDefault.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDefault.Location = New System.Drawing.Point(701, 61)
        Me.lblDefault.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDefault.Name = "lblDefault"
        Me.lblDefault.Size = New System.Drawing.Size(98, 22)
        Me.lblDefault.TabIndex = 4
        Me.lblDefault.TabStop = True
        Me.lblDefault.Text = "Default"
        Me.lblDefault.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblMergeHdr
        '
        Me.lblMergeHdr.ActiveLinkColor = System.Drawing.Color.Blue
        Me.lblMergeHdr.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblMergeHdr.Location = New System.Drawing.Point(594, 61)
        Me.lblMergeHdr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMergeHdr.Name = "lblMergeHdr"
        Me.lblMergeHdr.Size = New System.Drawing.Size(98, 22)
        Me.lblMergeHdr.TabIndex = 3
        Me.lblMergeHdr.TabStop = True
        Me.lblMergeHdr.Text = "&Merge fields"
        Me.lblMergeHdr.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(135, 58)
        Me.txtSubject.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(448, 26)
        Me.txtSubject.TabIndex = 2
        '
        'lblMailSubject
        '
        Me.lblMailSubject.Location = New System.Drawing.Point(21, 60)
        Me.lblMailSubject.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMailSubject.Name = "lblMailSubject"
        Me.lblMailSubject.Size = New System.Drawing.Size(152, 28)
        Me.lblMailSubject.TabIndex = 1
        Me.lblMailSubject.Text = "&Mail Subject:"
        '
        'lblHeader1
        '
        Me.lblHeader1.Location = New System.Drawing.Point(14, 31)
        Me.lblHeader1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeader1.Name = "lblHeader1"
        Me.lblHeader1.Size = New System.Drawing.Size(458, 22)
        Me.lblHeader1.TabIndex = 0
        Me.lblHeader1.Text = "You can include your own Header/Footer of the Update Form."
        '
        'TabPreview
        '
        Me.TabPreview.Controls.Add(Me.pnlline)
        Me.TabPreview.Controls.Add(Me.WebPreview)
        Me.TabPreview.Controls.Add(Me.cboEntryId)
        Me.TabPreview.Controls.Add(Me.lblcontactss)
        Me.TabPreview.Controls.Add(Me.lblTotal2)
        Me.TabPreview.Controls.Add(Me.lblRecNext)
        Me.TabPreview.Controls.Add(Me.lblRecPrevious)
        Me.TabPreview.Controls.Add(Me.cboTo)
        Me.TabPreview.Controls.Add(Me.blTo)
        Me.TabPreview.Location = New System.Drawing.Point(4, 29)
        Me.TabPreview.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPreview.Name = "TabPreview"
        Me.TabPreview.Padding = New System.Windows.Forms.Padding(8)
        Me.TabPreview.Size = New System.Drawing.Size(900, 493)
        Me.TabPreview.TabIndex = 2
        Me.TabPreview.Text = "Preview"
        Me.TabPreview.UseVisualStyleBackColor = True
        '
        'pnlline
        '
        Me.pnlline.BackColor = System.Drawing.Color.DarkGray
        Me.pnlline.Location = New System.Drawing.Point(-1, 54)
        Me.pnlline.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlline.Name = "pnlline"
        Me.pnlline.Size = New System.Drawing.Size(892, 1)
        Me.pnlline.TabIndex = 11
        '
        'WebPreview
        '
        Me.WebPreview.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.WebPreview.Location = New System.Drawing.Point(8, 70)
        Me.WebPreview.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.WebPreview.MinimumSize = New System.Drawing.Size(30, 31)
        Me.WebPreview.Name = "WebPreview"
        Me.WebPreview.Size = New System.Drawing.Size(884, 415)
        Me.WebPreview.TabIndex = 10
        '
        'cboEntryId
        '
        Me.cboEntryId.FormattingEnabled = True
        Me.cboEntryId.Location = New System.Drawing.Point(717, 8)
        Me.cboEntryId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboEntryId.Name = "cboEntryId"
        Me.cboEntryId.Size = New System.Drawing.Size(148, 28)
        Me.cboEntryId.TabIndex = 6
        Me.cboEntryId.Visible = False
        '
        'lblcontactss
        '
        Me.lblcontactss.Location = New System.Drawing.Point(546, 12)
        Me.lblcontactss.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcontactss.Name = "lblcontactss"
        Me.lblcontactss.Size = New System.Drawing.Size(156, 31)
        Me.lblcontactss.TabIndex = 5
        Me.lblcontactss.Text = "100"
        '
        'lblTotal2
        '
        Me.lblTotal2.Location = New System.Drawing.Point(423, 12)
        Me.lblTotal2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotal2.Name = "lblTotal2"
        Me.lblTotal2.Size = New System.Drawing.Size(134, 26)
        Me.lblTotal2.TabIndex = 4
        Me.lblTotal2.Text = "Total Contacts:"
        '
        'lblRecNext
        '
        Me.lblRecNext.ForeColor = System.Drawing.Color.Blue
        Me.lblRecNext.Location = New System.Drawing.Point(388, 11)
        Me.lblRecNext.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRecNext.Name = "lblRecNext"
        Me.lblRecNext.Size = New System.Drawing.Size(26, 26)
        Me.lblRecNext.TabIndex = 3
        Me.lblRecNext.Text = ">"
        '
        'lblRecPrevious
        '
        Me.lblRecPrevious.ForeColor = System.Drawing.Color.Blue
        Me.lblRecPrevious.Location = New System.Drawing.Point(354, 11)
        Me.lblRecPrevious.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRecPrevious.Name = "lblRecPrevious"
        Me.lblRecPrevious.Size = New System.Drawing.Size(26, 26)
        Me.lblRecPrevious.TabIndex = 2
        Me.lblRecPrevious.Text = "<"
        '
        'cboTo
        '
        Me.cboTo.FormattingEnabled = True
        Me.cboTo.Location = New System.Drawing.Point(48, 8)
        Me.cboTo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboTo.Name = "cboTo"
        Me.cboTo.Size = New System.Drawing.Size(295, 28)
        Me.cboTo.TabIndex = 1
        '
        'blTo
        '
        Me.blTo.Location = New System.Drawing.Point(14, 11)
        Me.blTo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.blTo.Name = "blTo"
        Me.blTo.Size = New System.Drawing.Size(42, 26)
        Me.blTo.TabIndex = 0
        Me.blTo.Text = "To"
        '
        'PnlCenter6
        '
        Me.PnlCenter6.Controls.Add(Me.lblBack4)
        Me.PnlCenter6.Controls.Add(Me.btnback4)
        Me.PnlCenter6.Controls.Add(Me.TabProcess)
        Me.PnlCenter6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlCenter6.Location = New System.Drawing.Point(0, 0)
        Me.PnlCenter6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlCenter6.Name = "PnlCenter6"
        Me.PnlCenter6.Size = New System.Drawing.Size(947, 585)
        Me.PnlCenter6.TabIndex = 23
        Me.PnlCenter6.Tag = "swipeprocess"
        '
        'lblBack4
        '
        Me.lblBack4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBack4.Location = New System.Drawing.Point(49, 522)
        Me.lblBack4.Name = "lblBack4"
        Me.lblBack4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBack4.Size = New System.Drawing.Size(67, 29)
        Me.lblBack4.TabIndex = 68
        Me.lblBack4.Text = "Back"
        Me.lblBack4.UseVisualStyleBackColor = True
        '
        'btnback4
        '
        Me.btnback4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnback4.Image = My.Resources.Resources.back_arrow
        Me.btnback4.Location = New System.Drawing.Point(24, 526)
        Me.btnback4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnback4.Name = "btnback4"
        Me.btnback4.Size = New System.Drawing.Size(27, 22)
        Me.btnback4.TabIndex = 56
        Me.btnback4.Visible = False
        '
        'TabProcess
        '
        Me.TabProcess.Controls.Add(Me.TabSwipeProcess)
        Me.TabProcess.Location = New System.Drawing.Point(18, 21)
        Me.TabProcess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabProcess.Name = "TabProcess"
        Me.TabProcess.SelectedIndex = 0
        Me.TabProcess.Size = New System.Drawing.Size(901, 482)
        Me.TabProcess.TabIndex = 0
        '
        'TabSwipeProcess
        '
        Me.TabSwipeProcess.Controls.Add(Me.lblSend4)
        Me.TabSwipeProcess.Controls.Add(Me.btnsend4)
        Me.TabSwipeProcess.Controls.Add(Me.lblHelp5)
        Me.TabSwipeProcess.Controls.Add(Me.lblSwipeProcess)
        Me.TabSwipeProcess.Controls.Add(Me.prgBar)
        Me.TabSwipeProcess.Controls.Add(Me.lblswipestatus)
        Me.TabSwipeProcess.Controls.Add(Me.lblSwipeHeader)
        Me.TabSwipeProcess.Location = New System.Drawing.Point(4, 29)
        Me.TabSwipeProcess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSwipeProcess.Name = "TabSwipeProcess"
        Me.TabSwipeProcess.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSwipeProcess.Size = New System.Drawing.Size(893, 449)
        Me.TabSwipeProcess.TabIndex = 0
        Me.TabSwipeProcess.Text = "Swipe Process"
        Me.TabSwipeProcess.UseVisualStyleBackColor = True
        '
        'lblSend4
        '
        Me.lblSend4.BackColor = System.Drawing.Color.White
        Me.lblSend4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSend4.Location = New System.Drawing.Point(784, 349)
        Me.lblSend4.Name = "lblSend4"
        Me.lblSend4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSend4.Size = New System.Drawing.Size(85, 29)
        Me.lblSend4.TabIndex = 69
        Me.lblSend4.Text = "Cancel"
        Me.lblSend4.UseVisualStyleBackColor = False
        '
        'btnsend4
        '
        Me.btnsend4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnsend4.Image = My.Resources.Resources.arrow_1_
        Me.btnsend4.Location = New System.Drawing.Point(755, 352)
        Me.btnsend4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnsend4.Name = "btnsend4"
        Me.btnsend4.Size = New System.Drawing.Size(27, 22)
        Me.btnsend4.TabIndex = 56
        '
        'lblHelp5
        '
        Me.lblHelp5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblHelp5.Image = My.Resources.Resources.help1
        Me.lblHelp5.Location = New System.Drawing.Point(44, 355)
        Me.lblHelp5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp5.Name = "lblHelp5"
        Me.lblHelp5.Size = New System.Drawing.Size(28, 25)
        Me.lblHelp5.TabIndex = 5
        '
        'lblSwipeProcess
        '
        Me.lblSwipeProcess.Location = New System.Drawing.Point(197, 194)
        Me.lblSwipeProcess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSwipeProcess.Name = "lblSwipeProcess"
        Me.lblSwipeProcess.Size = New System.Drawing.Size(490, 35)
        Me.lblSwipeProcess.TabIndex = 3
        Me.lblSwipeProcess.Text = "lblProcess"
        Me.lblSwipeProcess.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'prgBar
        '
        Me.prgBar.Location = New System.Drawing.Point(69, 152)
        Me.prgBar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.prgBar.Maximum = 7500
        Me.prgBar.Name = "prgBar"
        Me.prgBar.Size = New System.Drawing.Size(720, 21)
        Me.prgBar.TabIndex = 2
        '
        'lblswipestatus
        '
        Me.lblswipestatus.Location = New System.Drawing.Point(388, 102)
        Me.lblswipestatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblswipestatus.Name = "lblswipestatus"
        Me.lblswipestatus.Size = New System.Drawing.Size(129, 35)
        Me.lblswipestatus.TabIndex = 1
        Me.lblswipestatus.Text = "lblstatus"
        Me.lblswipestatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblSwipeHeader
        '
        Me.lblSwipeHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblSwipeHeader.Location = New System.Drawing.Point(64, 40)
        Me.lblSwipeHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSwipeHeader.Name = "lblSwipeHeader"
        Me.lblSwipeHeader.Size = New System.Drawing.Size(760, 38)
        Me.lblSwipeHeader.TabIndex = 0
        Me.lblSwipeHeader.Text = "Saving Contacts to the <> Folder."
        Me.lblSwipeHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PnlCenter7
        '
        Me.PnlCenter7.Controls.Add(Me.lblNext6)
        Me.PnlCenter7.Controls.Add(Me.lblBack6)
        Me.PnlCenter7.Controls.Add(Me.btnnext6)
        Me.PnlCenter7.Controls.Add(Me.btnback6)
        Me.PnlCenter7.Controls.Add(Me.lblHelp7)
        Me.PnlCenter7.Controls.Add(Me.lblSelect3)
        Me.PnlCenter7.Controls.Add(Me.lblSelect2)
        Me.PnlCenter7.Controls.Add(Me.TabSelection)
        Me.PnlCenter7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlCenter7.Location = New System.Drawing.Point(0, 0)
        Me.PnlCenter7.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlCenter7.Name = "PnlCenter7"
        Me.PnlCenter7.Size = New System.Drawing.Size(947, 585)
        Me.PnlCenter7.TabIndex = 23
        Me.PnlCenter7.Tag = "contactsselection"
        '
        'lblNext6
        '
        Me.lblNext6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext6.Location = New System.Drawing.Point(839, 474)
        Me.lblNext6.Name = "lblNext6"
        Me.lblNext6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNext6.Size = New System.Drawing.Size(67, 29)
        Me.lblNext6.TabIndex = 67
        Me.lblNext6.Text = "Next"
        Me.lblNext6.UseVisualStyleBackColor = True
        '
        'lblBack6
        '
        Me.lblBack6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBack6.Location = New System.Drawing.Point(732, 474)
        Me.lblBack6.Name = "lblBack6"
        Me.lblBack6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBack6.Size = New System.Drawing.Size(67, 29)
        Me.lblBack6.TabIndex = 66
        Me.lblBack6.Text = "Back"
        Me.lblBack6.UseVisualStyleBackColor = True
        '
        'btnnext6
        '
        Me.btnnext6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnnext6.Image = My.Resources.Resources.arrow_1_
        Me.btnnext6.Location = New System.Drawing.Point(811, 477)
        Me.btnnext6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnnext6.Name = "btnnext6"
        Me.btnnext6.Size = New System.Drawing.Size(27, 22)
        Me.btnnext6.TabIndex = 55
        '
        'btnback6
        '
        Me.btnback6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnback6.Image = My.Resources.Resources.back_arrow
        Me.btnback6.Location = New System.Drawing.Point(705, 477)
        Me.btnback6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnback6.Name = "btnback6"
        Me.btnback6.Size = New System.Drawing.Size(27, 22)
        Me.btnback6.TabIndex = 54
        '
        'lblHelp7
        '
        Me.lblHelp7.Image = My.Resources.Resources.help1
        Me.lblHelp7.Location = New System.Drawing.Point(37, 445)
        Me.lblHelp7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp7.Name = "lblHelp7"
        Me.lblHelp7.Size = New System.Drawing.Size(36, 22)
        Me.lblHelp7.TabIndex = 5
        '
        'lblSelect3
        '
        Me.lblSelect3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSelect3.Location = New System.Drawing.Point(37, 509)
        Me.lblSelect3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelect3.Name = "lblSelect3"
        Me.lblSelect3.Size = New System.Drawing.Size(543, 28)
        Me.lblSelect3.TabIndex = 2
        Me.lblSelect3.Text = "Select/UnSelect Contact(s) that are not updated by ContactsClinic."
        '
        'lblSelect2
        '
        Me.lblSelect2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSelect2.Location = New System.Drawing.Point(37, 474)
        Me.lblSelect2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelect2.Name = "lblSelect2"
        Me.lblSelect2.Size = New System.Drawing.Size(300, 28)
        Me.lblSelect2.TabIndex = 1
        Me.lblSelect2.Text = "Select/UnSelect All."
        '
        'TabSelection
        '
        Me.TabSelection.Controls.Add(Me.TabContactsSelection)
        Me.TabSelection.Location = New System.Drawing.Point(35, 25)
        Me.TabSelection.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSelection.Name = "TabSelection"
        Me.TabSelection.SelectedIndex = 0
        Me.TabSelection.Size = New System.Drawing.Size(876, 415)
        Me.TabSelection.TabIndex = 0
        '
        'TabContactsSelection
        '
        Me.TabContactsSelection.Controls.Add(Me.dgvContacts)
        Me.TabContactsSelection.Controls.Add(Me.lblTotal)
        Me.TabContactsSelection.Controls.Add(Me.lblContactsSelect)
        Me.TabContactsSelection.Location = New System.Drawing.Point(4, 29)
        Me.TabContactsSelection.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabContactsSelection.Name = "TabContactsSelection"
        Me.TabContactsSelection.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabContactsSelection.Size = New System.Drawing.Size(868, 382)
        Me.TabContactsSelection.TabIndex = 0
        Me.TabContactsSelection.Text = "Contacts Selection"
        Me.TabContactsSelection.UseVisualStyleBackColor = True
        '
        'dgvContacts
        '
        Me.dgvContacts.AllowUserToAddRows = False
        Me.dgvContacts.AllowUserToDeleteRows = False
        Me.dgvContacts.AllowUserToResizeColumns = False
        Me.dgvContacts.AllowUserToResizeRows = False
        Me.dgvContacts.BackgroundColor = System.Drawing.Color.White
        Me.dgvContacts.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvContacts.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvContacts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvContacts.GridColor = System.Drawing.Color.White
        Me.dgvContacts.Location = New System.Drawing.Point(19, 62)
        Me.dgvContacts.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvContacts.MultiSelect = False
        Me.dgvContacts.Name = "dgvContacts"
        Me.dgvContacts.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dgvContacts.RowHeadersVisible = False
        Me.dgvContacts.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvContacts.ShowCellErrors = False
        Me.dgvContacts.ShowCellToolTips = False
        Me.dgvContacts.ShowRowErrors = False
        Me.dgvContacts.Size = New System.Drawing.Size(824, 292)
        Me.dgvContacts.TabIndex = 32
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(635, 18)
        Me.lblTotal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(215, 28)
        Me.lblTotal.TabIndex = 1
        Me.lblTotal.Text = "Total contacts : 100"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblContactsSelect
        '
        Me.lblContactsSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblContactsSelect.Location = New System.Drawing.Point(15, 21)
        Me.lblContactsSelect.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblContactsSelect.Name = "lblContactsSelect"
        Me.lblContactsSelect.Size = New System.Drawing.Size(505, 39)
        Me.lblContactsSelect.TabIndex = 0
        Me.lblContactsSelect.Text = "Select the Contact(s) for sending Contact Update Form."
        '
        'PnlCenter8
        '
        Me.PnlCenter8.Controls.Add(Me.lblNext8)
        Me.PnlCenter8.Controls.Add(Me.lblBack8)
        Me.PnlCenter8.Controls.Add(Me.btnback8)
        Me.PnlCenter8.Controls.Add(Me.btnnext8)
        Me.PnlCenter8.Controls.Add(Me.PrgConProcess)
        Me.PnlCenter8.Controls.Add(Me.lblSelFolder1)
        Me.PnlCenter8.Controls.Add(Me.lblHelp8)
        Me.PnlCenter8.Controls.Add(Me.grbOther)
        Me.PnlCenter8.Controls.Add(Me.grbHome)
        Me.PnlCenter8.Controls.Add(Me.grbBusiness)
        Me.PnlCenter8.Controls.Add(Me.grbHeader)
        Me.PnlCenter8.Controls.Add(Me.pnlTopChooser)
        Me.PnlCenter8.Controls.Add(Me.lblSelFolder2)
        Me.PnlCenter8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlCenter8.Location = New System.Drawing.Point(0, 0)
        Me.PnlCenter8.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlCenter8.Name = "PnlCenter8"
        Me.PnlCenter8.Size = New System.Drawing.Size(947, 585)
        Me.PnlCenter8.TabIndex = 23
        Me.PnlCenter8.Tag = "fieldchooser"
        '
        'lblNext8
        '
        Me.lblNext8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext8.Location = New System.Drawing.Point(824, 534)
        Me.lblNext8.Name = "lblNext8"
        Me.lblNext8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNext8.Size = New System.Drawing.Size(67, 31)
        Me.lblNext8.TabIndex = 64
        Me.lblNext8.Text = "Next"
        Me.lblNext8.UseVisualStyleBackColor = True
        '
        'lblBack8
        '
        Me.lblBack8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBack8.Location = New System.Drawing.Point(720, 533)
        Me.lblBack8.Name = "lblBack8"
        Me.lblBack8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBack8.Size = New System.Drawing.Size(67, 31)
        Me.lblBack8.TabIndex = 63
        Me.lblBack8.Text = "Back"
        Me.lblBack8.UseVisualStyleBackColor = True
        '
        'btnback8
        '
        Me.btnback8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnback8.Image = My.Resources.Resources.back_arrow
        Me.btnback8.Location = New System.Drawing.Point(694, 539)
        Me.btnback8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnback8.Name = "btnback8"
        Me.btnback8.Size = New System.Drawing.Size(27, 22)
        Me.btnback8.TabIndex = 53
        '
        'btnnext8
        '
        Me.btnnext8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnnext8.Image = My.Resources.Resources.arrow_1_
        Me.btnnext8.Location = New System.Drawing.Point(798, 539)
        Me.btnnext8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnnext8.Name = "btnnext8"
        Me.btnnext8.Size = New System.Drawing.Size(27, 22)
        Me.btnnext8.TabIndex = 52
        '
        'PrgConProcess
        '
        Me.PrgConProcess.Location = New System.Drawing.Point(717, 515)
        Me.PrgConProcess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PrgConProcess.Name = "PrgConProcess"
        Me.PrgConProcess.Size = New System.Drawing.Size(163, 15)
        Me.PrgConProcess.TabIndex = 19
        Me.PrgConProcess.Visible = False
        '
        'lblSelFolder1
        '
        Me.lblSelFolder1.Location = New System.Drawing.Point(54, 542)
        Me.lblSelFolder1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelFolder1.Name = "lblSelFolder1"
        Me.lblSelFolder1.Size = New System.Drawing.Size(150, 28)
        Me.lblSelFolder1.TabIndex = 17
        Me.lblSelFolder1.Text = "Selected Folder(s):"
        '
        'lblHelp8
        '
        Me.lblHelp8.Image = My.Resources.Resources.help1
        Me.lblHelp8.Location = New System.Drawing.Point(48, 509)
        Me.lblHelp8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp8.Name = "lblHelp8"
        Me.lblHelp8.Size = New System.Drawing.Size(30, 28)
        Me.lblHelp8.TabIndex = 16
        '
        'grbOther
        '
        Me.grbOther.Controls.Add(Me.chkOtherFax)
        Me.grbOther.Controls.Add(Me.chkOtherPhone)
        Me.grbOther.Controls.Add(Me.chkOtherCountry)
        Me.grbOther.Controls.Add(Me.chkOtherState)
        Me.grbOther.Controls.Add(Me.chkOtherzip)
        Me.grbOther.Controls.Add(Me.chkOtherCity)
        Me.grbOther.Controls.Add(Me.chkOtherAddress)
        Me.grbOther.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.grbOther.Location = New System.Drawing.Point(649, 285)
        Me.grbOther.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grbOther.Name = "grbOther"
        Me.grbOther.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grbOther.Size = New System.Drawing.Size(249, 206)
        Me.grbOther.TabIndex = 13
        Me.grbOther.TabStop = False
        Me.grbOther.Text = "Other"
        '
        'chkOtherFax
        '
        Me.chkOtherFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkOtherFax.Location = New System.Drawing.Point(144, 112)
        Me.chkOtherFax.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkOtherFax.Name = "chkOtherFax"
        Me.chkOtherFax.Size = New System.Drawing.Size(96, 32)
        Me.chkOtherFax.TabIndex = 13
        Me.chkOtherFax.Text = "Fax"
        Me.chkOtherFax.UseVisualStyleBackColor = True
        '
        'chkOtherPhone
        '
        Me.chkOtherPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkOtherPhone.Location = New System.Drawing.Point(144, 71)
        Me.chkOtherPhone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkOtherPhone.Name = "chkOtherPhone"
        Me.chkOtherPhone.Size = New System.Drawing.Size(96, 32)
        Me.chkOtherPhone.TabIndex = 12
        Me.chkOtherPhone.Text = "Phone"
        Me.chkOtherPhone.UseVisualStyleBackColor = True
        '
        'chkOtherCountry
        '
        Me.chkOtherCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkOtherCountry.Location = New System.Drawing.Point(144, 29)
        Me.chkOtherCountry.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkOtherCountry.Name = "chkOtherCountry"
        Me.chkOtherCountry.Size = New System.Drawing.Size(98, 32)
        Me.chkOtherCountry.TabIndex = 11
        Me.chkOtherCountry.Text = "Country"
        Me.chkOtherCountry.UseVisualStyleBackColor = True
        '
        'chkOtherState
        '
        Me.chkOtherState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkOtherState.Location = New System.Drawing.Point(15, 155)
        Me.chkOtherState.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkOtherState.Name = "chkOtherState"
        Me.chkOtherState.Size = New System.Drawing.Size(87, 32)
        Me.chkOtherState.TabIndex = 10
        Me.chkOtherState.Text = "State"
        Me.chkOtherState.UseVisualStyleBackColor = True
        '
        'chkOtherzip
        '
        Me.chkOtherzip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkOtherzip.Location = New System.Drawing.Point(15, 112)
        Me.chkOtherzip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkOtherzip.Name = "chkOtherzip"
        Me.chkOtherzip.Size = New System.Drawing.Size(105, 32)
        Me.chkOtherzip.TabIndex = 9
        Me.chkOtherzip.Text = "Zip"
        Me.chkOtherzip.UseVisualStyleBackColor = True
        '
        'chkOtherCity
        '
        Me.chkOtherCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkOtherCity.Location = New System.Drawing.Point(15, 71)
        Me.chkOtherCity.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkOtherCity.Name = "chkOtherCity"
        Me.chkOtherCity.Size = New System.Drawing.Size(105, 32)
        Me.chkOtherCity.TabIndex = 8
        Me.chkOtherCity.Text = "City"
        Me.chkOtherCity.UseVisualStyleBackColor = True
        '
        'chkOtherAddress
        '
        Me.chkOtherAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkOtherAddress.Location = New System.Drawing.Point(15, 29)
        Me.chkOtherAddress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkOtherAddress.Name = "chkOtherAddress"
        Me.chkOtherAddress.Size = New System.Drawing.Size(105, 32)
        Me.chkOtherAddress.TabIndex = 7
        Me.chkOtherAddress.Text = "Address"
        Me.chkOtherAddress.UseVisualStyleBackColor = True
        '
        'grbHome
        '
        Me.grbHome.Controls.Add(Me.chkHomeFax)
        Me.grbHome.Controls.Add(Me.chkHomePhone)
        Me.grbHome.Controls.Add(Me.chkHomeCountry)
        Me.grbHome.Controls.Add(Me.chkHomeState)
        Me.grbHome.Controls.Add(Me.chkHomeZip)
        Me.grbHome.Controls.Add(Me.chkHomeCity)
        Me.grbHome.Controls.Add(Me.chkHomeAddress)
        Me.grbHome.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.grbHome.Location = New System.Drawing.Point(350, 285)
        Me.grbHome.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grbHome.Name = "grbHome"
        Me.grbHome.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grbHome.Size = New System.Drawing.Size(270, 208)
        Me.grbHome.TabIndex = 12
        Me.grbHome.TabStop = False
        Me.grbHome.Text = "Home"
        '
        'chkHomeFax
        '
        Me.chkHomeFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkHomeFax.Location = New System.Drawing.Point(144, 112)
        Me.chkHomeFax.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkHomeFax.Name = "chkHomeFax"
        Me.chkHomeFax.Size = New System.Drawing.Size(105, 32)
        Me.chkHomeFax.TabIndex = 13
        Me.chkHomeFax.Text = "Fax"
        Me.chkHomeFax.UseVisualStyleBackColor = True
        '
        'chkHomePhone
        '
        Me.chkHomePhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkHomePhone.Location = New System.Drawing.Point(144, 71)
        Me.chkHomePhone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkHomePhone.Name = "chkHomePhone"
        Me.chkHomePhone.Size = New System.Drawing.Size(105, 32)
        Me.chkHomePhone.TabIndex = 12
        Me.chkHomePhone.Text = "Phone"
        Me.chkHomePhone.UseVisualStyleBackColor = True
        '
        'chkHomeCountry
        '
        Me.chkHomeCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkHomeCountry.Location = New System.Drawing.Point(144, 29)
        Me.chkHomeCountry.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkHomeCountry.Name = "chkHomeCountry"
        Me.chkHomeCountry.Size = New System.Drawing.Size(105, 32)
        Me.chkHomeCountry.TabIndex = 11
        Me.chkHomeCountry.Text = "Country"
        Me.chkHomeCountry.UseVisualStyleBackColor = True
        '
        'chkHomeState
        '
        Me.chkHomeState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkHomeState.Location = New System.Drawing.Point(15, 155)
        Me.chkHomeState.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkHomeState.Name = "chkHomeState"
        Me.chkHomeState.Size = New System.Drawing.Size(87, 32)
        Me.chkHomeState.TabIndex = 10
        Me.chkHomeState.Text = "State"
        Me.chkHomeState.UseVisualStyleBackColor = True
        '
        'chkHomeZip
        '
        Me.chkHomeZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkHomeZip.Location = New System.Drawing.Point(15, 112)
        Me.chkHomeZip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkHomeZip.Name = "chkHomeZip"
        Me.chkHomeZip.Size = New System.Drawing.Size(105, 32)
        Me.chkHomeZip.TabIndex = 9
        Me.chkHomeZip.Text = "Zip"
        Me.chkHomeZip.UseVisualStyleBackColor = True
        '
        'chkHomeCity
        '
        Me.chkHomeCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkHomeCity.Location = New System.Drawing.Point(15, 71)
        Me.chkHomeCity.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkHomeCity.Name = "chkHomeCity"
        Me.chkHomeCity.Size = New System.Drawing.Size(105, 32)
        Me.chkHomeCity.TabIndex = 8
        Me.chkHomeCity.Text = "City"
        Me.chkHomeCity.UseVisualStyleBackColor = True
        '
        'chkHomeAddress
        '
        Me.chkHomeAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkHomeAddress.Location = New System.Drawing.Point(15, 29)
        Me.chkHomeAddress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkHomeAddress.Name = "chkHomeAddress"
        Me.chkHomeAddress.Size = New System.Drawing.Size(105, 32)
        Me.chkHomeAddress.TabIndex = 7
        Me.chkHomeAddress.Tag = "fieldchooser"
        Me.chkHomeAddress.Text = "Address"
        Me.chkHomeAddress.UseVisualStyleBackColor = True
        '
        'grbBusiness
        '
        Me.grbBusiness.Controls.Add(Me.chkFax)
        Me.grbBusiness.Controls.Add(Me.chkPhone)
        Me.grbBusiness.Controls.Add(Me.chkCountry)
        Me.grbBusiness.Controls.Add(Me.chkState)
        Me.grbBusiness.Controls.Add(Me.chkZip)
        Me.grbBusiness.Controls.Add(Me.chkCity)
        Me.grbBusiness.Controls.Add(Me.chkAddress)
        Me.grbBusiness.Controls.Add(Me.chkCompany)
        Me.grbBusiness.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.grbBusiness.Location = New System.Drawing.Point(50, 285)
        Me.grbBusiness.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grbBusiness.Name = "grbBusiness"
        Me.grbBusiness.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grbBusiness.Size = New System.Drawing.Size(270, 206)
        Me.grbBusiness.TabIndex = 11
        Me.grbBusiness.TabStop = False
        Me.grbBusiness.Text = "Business"
        '
        'chkFax
        '
        Me.chkFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkFax.Location = New System.Drawing.Point(144, 155)
        Me.chkFax.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkFax.Name = "chkFax"
        Me.chkFax.Size = New System.Drawing.Size(105, 32)
        Me.chkFax.TabIndex = 13
        Me.chkFax.Text = "Fax"
        Me.chkFax.UseVisualStyleBackColor = True
        '
        'chkPhone
        '
        Me.chkPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkPhone.Location = New System.Drawing.Point(144, 111)
        Me.chkPhone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkPhone.Name = "chkPhone"
        Me.chkPhone.Size = New System.Drawing.Size(105, 32)
        Me.chkPhone.TabIndex = 12
        Me.chkPhone.Text = "Phone"
        Me.chkPhone.UseVisualStyleBackColor = True
        '
        'chkCountry
        '
        Me.chkCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkCountry.Location = New System.Drawing.Point(144, 71)
        Me.chkCountry.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkCountry.Name = "chkCountry"
        Me.chkCountry.Size = New System.Drawing.Size(105, 32)
        Me.chkCountry.TabIndex = 11
        Me.chkCountry.Text = "Country"
        Me.chkCountry.UseVisualStyleBackColor = True
        '
        'chkState
        '
        Me.chkState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkState.Location = New System.Drawing.Point(144, 29)
        Me.chkState.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkState.Name = "chkState"
        Me.chkState.Size = New System.Drawing.Size(87, 32)
        Me.chkState.TabIndex = 10
        Me.chkState.Text = "State"
        Me.chkState.UseVisualStyleBackColor = True
        '
        'chkZip
        '
        Me.chkZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkZip.Location = New System.Drawing.Point(18, 155)
        Me.chkZip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkZip.Name = "chkZip"
        Me.chkZip.Size = New System.Drawing.Size(105, 32)
        Me.chkZip.TabIndex = 9
        Me.chkZip.Text = "Zip"
        Me.chkZip.UseVisualStyleBackColor = True
        '
        'chkCity
        '
        Me.chkCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkCity.Location = New System.Drawing.Point(18, 112)
        Me.chkCity.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkCity.Name = "chkCity"
        Me.chkCity.Size = New System.Drawing.Size(105, 32)
        Me.chkCity.TabIndex = 8
        Me.chkCity.Text = "City"
        Me.chkCity.UseVisualStyleBackColor = True
        '
        'chkAddress
        '
        Me.chkAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkAddress.Location = New System.Drawing.Point(18, 71)
        Me.chkAddress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkAddress.Name = "chkAddress"
        Me.chkAddress.Size = New System.Drawing.Size(105, 32)
        Me.chkAddress.TabIndex = 7
        Me.chkAddress.Text = "Address"
        Me.chkAddress.UseVisualStyleBackColor = True
        '
        'chkCompany
        '
        Me.chkCompany.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkCompany.Location = New System.Drawing.Point(18, 31)
        Me.chkCompany.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkCompany.Name = "chkCompany"
        Me.chkCompany.Size = New System.Drawing.Size(122, 32)
        Me.chkCompany.TabIndex = 6
        Me.chkCompany.Text = "Company"
        Me.chkCompany.UseVisualStyleBackColor = True
        '
        'grbHeader
        '
        Me.grbHeader.Controls.Add(Me.chkWebPage)
        Me.grbHeader.Controls.Add(Me.chkMobile)
        Me.grbHeader.Controls.Add(Me.chkJob)
        Me.grbHeader.Controls.Add(Me.chkEmailAddress2)
        Me.grbHeader.Controls.Add(Me.chkEmailAddress)
        Me.grbHeader.Controls.Add(Me.chkLastName)
        Me.grbHeader.Controls.Add(Me.ChkMiddle)
        Me.grbHeader.Controls.Add(Me.chkFirstName)
        Me.grbHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.grbHeader.Location = New System.Drawing.Point(50, 100)
        Me.grbHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grbHeader.Name = "grbHeader"
        Me.grbHeader.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.grbHeader.Size = New System.Drawing.Size(850, 160)
        Me.grbHeader.TabIndex = 10
        Me.grbHeader.TabStop = False
        Me.grbHeader.Text = "Header Fields"
        '
        'chkWebPage
        '
        Me.chkWebPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkWebPage.Location = New System.Drawing.Point(562, 71)
        Me.chkWebPage.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkWebPage.Name = "chkWebPage"
        Me.chkWebPage.Size = New System.Drawing.Size(156, 32)
        Me.chkWebPage.TabIndex = 12
        Me.chkWebPage.Text = "Web Page"
        Me.chkWebPage.UseVisualStyleBackColor = True
        '
        'chkMobile
        '
        Me.chkMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkMobile.Location = New System.Drawing.Point(562, 21)
        Me.chkMobile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkMobile.Name = "chkMobile"
        Me.chkMobile.Size = New System.Drawing.Size(156, 32)
        Me.chkMobile.TabIndex = 11
        Me.chkMobile.Text = "Mobile"
        Me.chkMobile.UseVisualStyleBackColor = True
        '
        'chkJob
        '
        Me.chkJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkJob.Location = New System.Drawing.Point(332, 119)
        Me.chkJob.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkJob.Name = "chkJob"
        Me.chkJob.Size = New System.Drawing.Size(156, 32)
        Me.chkJob.TabIndex = 10
        Me.chkJob.Text = "Job Title"
        Me.chkJob.UseVisualStyleBackColor = True
        '
        'chkEmailAddress2
        '
        Me.chkEmailAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkEmailAddress2.Location = New System.Drawing.Point(330, 71)
        Me.chkEmailAddress2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkEmailAddress2.Name = "chkEmailAddress2"
        Me.chkEmailAddress2.Size = New System.Drawing.Size(186, 32)
        Me.chkEmailAddress2.TabIndex = 9
        Me.chkEmailAddress2.Text = "Email Address2"
        Me.chkEmailAddress2.UseVisualStyleBackColor = True
        '
        'chkEmailAddress
        '
        Me.chkEmailAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkEmailAddress.Location = New System.Drawing.Point(330, 21)
        Me.chkEmailAddress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkEmailAddress.Name = "chkEmailAddress"
        Me.chkEmailAddress.Size = New System.Drawing.Size(204, 32)
        Me.chkEmailAddress.TabIndex = 8
        Me.chkEmailAddress.Text = "Email Address1"
        Me.chkEmailAddress.UseVisualStyleBackColor = True
        '
        'chkLastName
        '
        Me.chkLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkLastName.Location = New System.Drawing.Point(84, 120)
        Me.chkLastName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkLastName.Name = "chkLastName"
        Me.chkLastName.Size = New System.Drawing.Size(143, 32)
        Me.chkLastName.TabIndex = 7
        Me.chkLastName.Text = "Last Name"
        Me.chkLastName.UseVisualStyleBackColor = True
        '
        'ChkMiddle
        '
        Me.ChkMiddle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.ChkMiddle.Location = New System.Drawing.Point(84, 71)
        Me.ChkMiddle.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ChkMiddle.Name = "ChkMiddle"
        Me.ChkMiddle.Size = New System.Drawing.Size(143, 32)
        Me.ChkMiddle.TabIndex = 6
        Me.ChkMiddle.Text = "Middle Name"
        Me.ChkMiddle.UseVisualStyleBackColor = True
        '
        'chkFirstName
        '
        Me.chkFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.chkFirstName.Location = New System.Drawing.Point(84, 25)
        Me.chkFirstName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkFirstName.Name = "chkFirstName"
        Me.chkFirstName.Size = New System.Drawing.Size(143, 32)
        Me.chkFirstName.TabIndex = 5
        Me.chkFirstName.Text = "First Name"
        Me.chkFirstName.UseVisualStyleBackColor = True
        '
        'pnlTopChooser
        '
        Me.pnlTopChooser.BackColor = System.Drawing.Color.White
        Me.pnlTopChooser.Controls.Add(Me.lblChooser2)
        Me.pnlTopChooser.Controls.Add(Me.lblchooser1)
        Me.pnlTopChooser.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopChooser.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopChooser.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTopChooser.Name = "pnlTopChooser"
        Me.pnlTopChooser.Size = New System.Drawing.Size(947, 85)
        Me.pnlTopChooser.TabIndex = 0
        '
        'lblChooser2
        '
        Me.lblChooser2.Location = New System.Drawing.Point(361, 48)
        Me.lblChooser2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChooser2.Name = "lblChooser2"
        Me.lblChooser2.Size = New System.Drawing.Size(256, 22)
        Me.lblChooser2.TabIndex = 1
        Me.lblChooser2.Text = "Choose Contact fields to Update"
        '
        'lblchooser1
        '
        Me.lblchooser1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblchooser1.Location = New System.Drawing.Point(28, 14)
        Me.lblchooser1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblchooser1.Name = "lblchooser1"
        Me.lblchooser1.Size = New System.Drawing.Size(148, 25)
        Me.lblchooser1.TabIndex = 0
        Me.lblchooser1.Text = "Field Chooser"
        '
        'lblSelFolder2
        '
        Me.lblSelFolder2.AutoEllipsis = True
        Me.lblSelFolder2.Location = New System.Drawing.Point(201, 542)
        Me.lblSelFolder2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelFolder2.Name = "lblSelFolder2"
        Me.lblSelFolder2.Size = New System.Drawing.Size(474, 28)
        Me.lblSelFolder2.TabIndex = 18
        Me.lblSelFolder2.Text = "Contacts"
        '
        'PnlCenter5
        '
        Me.PnlCenter5.Controls.Add(Me.lblBack3)
        Me.PnlCenter5.Controls.Add(Me.btnBack3)
        Me.PnlCenter5.Controls.Add(Me.TabSendMail)
        Me.PnlCenter5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlCenter5.Location = New System.Drawing.Point(0, 0)
        Me.PnlCenter5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlCenter5.Name = "PnlCenter5"
        Me.PnlCenter5.Size = New System.Drawing.Size(947, 585)
        Me.PnlCenter5.TabIndex = 23
        Me.PnlCenter5.Tag = "sendmail"
        '
        'lblBack3
        '
        Me.lblBack3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBack3.Location = New System.Drawing.Point(50, 476)
        Me.lblBack3.Name = "lblBack3"
        Me.lblBack3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBack3.Size = New System.Drawing.Size(67, 29)
        Me.lblBack3.TabIndex = 69
        Me.lblBack3.Text = "Back"
        Me.lblBack3.UseVisualStyleBackColor = True
        '
        'btnBack3
        '
        Me.btnBack3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBack3.Image = My.Resources.Resources.back_arrow
        Me.btnBack3.Location = New System.Drawing.Point(24, 479)
        Me.btnBack3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnBack3.Name = "btnBack3"
        Me.btnBack3.Size = New System.Drawing.Size(27, 22)
        Me.btnBack3.TabIndex = 52
        '
        'TabSendMail
        '
        Me.TabSendMail.Controls.Add(Me.TabSendMails)
        Me.TabSendMail.Location = New System.Drawing.Point(22, 14)
        Me.TabSendMail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSendMail.Name = "TabSendMail"
        Me.TabSendMail.SelectedIndex = 0
        Me.TabSendMail.Size = New System.Drawing.Size(892, 422)
        Me.TabSendMail.TabIndex = 8
        '
        'TabSendMails
        '
        Me.TabSendMails.Controls.Add(Me.lblCancel2)
        Me.TabSendMails.Controls.Add(Me.btncancel2)
        Me.TabSendMails.Controls.Add(Me.lblHelp4)
        Me.TabSendMails.Controls.Add(Me.lblprocess)
        Me.TabSendMails.Controls.Add(Me.prgbar1)
        Me.TabSendMails.Controls.Add(Me.lblstatus)
        Me.TabSendMails.Controls.Add(Me.lblSend)
        Me.TabSendMails.Controls.Add(Me.lblSendMails)
        Me.TabSendMails.Location = New System.Drawing.Point(4, 29)
        Me.TabSendMails.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSendMails.Name = "TabSendMails"
        Me.TabSendMails.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSendMails.Size = New System.Drawing.Size(884, 389)
        Me.TabSendMails.TabIndex = 0
        Me.TabSendMails.Text = "Send Mails"
        Me.TabSendMails.UseVisualStyleBackColor = True
        '
        'lblCancel2
        '
        Me.lblCancel2.BackColor = System.Drawing.Color.White
        Me.lblCancel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel2.Location = New System.Drawing.Point(750, 331)
        Me.lblCancel2.Name = "lblCancel2"
        Me.lblCancel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCancel2.Size = New System.Drawing.Size(80, 29)
        Me.lblCancel2.TabIndex = 70
        Me.lblCancel2.Text = "Cancel"
        Me.lblCancel2.UseVisualStyleBackColor = False
        '
        'btncancel2
        '
        Me.btncancel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btncancel2.Image = My.Resources.Resources.arrow_1_
        Me.btncancel2.Location = New System.Drawing.Point(720, 336)
        Me.btncancel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btncancel2.Name = "btncancel2"
        Me.btncancel2.Size = New System.Drawing.Size(27, 22)
        Me.btncancel2.TabIndex = 52
        '
        'lblHelp4
        '
        Me.lblHelp4.Image = My.Resources.Resources.help1
        Me.lblHelp4.Location = New System.Drawing.Point(19, 338)
        Me.lblHelp4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp4.Name = "lblHelp4"
        Me.lblHelp4.Size = New System.Drawing.Size(32, 29)
        Me.lblHelp4.TabIndex = 12
        '
        'lblprocess
        '
        Me.lblprocess.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lblprocess.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblprocess.Location = New System.Drawing.Point(55, 238)
        Me.lblprocess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblprocess.Name = "lblprocess"
        Me.lblprocess.Size = New System.Drawing.Size(741, 28)
        Me.lblprocess.TabIndex = 10
        Me.lblprocess.Text = "lblprocess"
        Me.lblprocess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'prgbar1
        '
        Me.prgbar1.Location = New System.Drawing.Point(55, 191)
        Me.prgbar1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.prgbar1.Maximum = 10000
        Me.prgbar1.Name = "prgbar1"
        Me.prgbar1.Size = New System.Drawing.Size(750, 15)
        Me.prgbar1.TabIndex = 9
        '
        'lblstatus
        '
        Me.lblstatus.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.lblstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblstatus.Location = New System.Drawing.Point(55, 128)
        Me.lblstatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(741, 28)
        Me.lblstatus.TabIndex = 8
        Me.lblstatus.Text = "lblstatus"
        Me.lblstatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSend
        '
        Me.lblSend.Location = New System.Drawing.Point(9, -18)
        Me.lblSend.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSend.Name = "lblSend"
        Me.lblSend.Size = New System.Drawing.Size(140, 41)
        Me.lblSend.TabIndex = 7
        Me.lblSend.Text = "Send Mail(s)"
        '
        'lblSendMails
        '
        Me.lblSendMails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblSendMails.Location = New System.Drawing.Point(33, 14)
        Me.lblSendMails.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSendMails.Name = "lblSendMails"
        Me.lblSendMails.Size = New System.Drawing.Size(777, 42)
        Me.lblSendMails.TabIndex = 6
        Me.lblSendMails.Text = "Sending Update Form via <>."
        Me.lblSendMails.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlCenter3
        '
        Me.PnlCenter3.Controls.Add(Me.lblView)
        Me.PnlCenter3.Controls.Add(Me.btnnext16)
        Me.PnlCenter3.Controls.Add(Me.lblURL)
        Me.PnlCenter3.Controls.Add(Me.lblHelp1)
        Me.PnlCenter3.Controls.Add(Me.lblCancel)
        Me.PnlCenter3.Controls.Add(Me.lblNext3)
        Me.PnlCenter3.Controls.Add(Me.lblContacts7)
        Me.PnlCenter3.Controls.Add(Me.lblBrowse2)
        Me.PnlCenter3.Controls.Add(Me.txtFolder2)
        Me.PnlCenter3.Controls.Add(Me.lblContacts4)
        Me.PnlCenter3.Controls.Add(Me.lblNext2)
        Me.PnlCenter3.Controls.Add(Me.lblContacts3)
        Me.PnlCenter3.Controls.Add(Me.lblBrowse1)
        Me.PnlCenter3.Controls.Add(Me.txtFolder1)
        Me.PnlCenter3.Controls.Add(Me.lblContacts2)
        Me.PnlCenter3.Controls.Add(Me.lblnext1)
        Me.PnlCenter3.Controls.Add(Me.lblSwipedCount)
        Me.PnlCenter3.Controls.Add(Me.lblSwipeEmail)
        Me.PnlCenter3.Controls.Add(Me.lblSelect)
        Me.PnlCenter3.Controls.Add(Me.dgvSwiped)
        Me.PnlCenter3.Controls.Add(Me.lblswipe)
        Me.PnlCenter3.Controls.Add(Me.lbltop)
        Me.PnlCenter3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlCenter3.Location = New System.Drawing.Point(0, 0)
        Me.PnlCenter3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlCenter3.Name = "PnlCenter3"
        Me.PnlCenter3.Size = New System.Drawing.Size(947, 585)
        Me.PnlCenter3.TabIndex = 23
        Me.PnlCenter3.TabStop = True
        Me.PnlCenter3.Tag = "swipedemail"
        '
        'lblView
        '
        Me.lblView.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblView.Location = New System.Drawing.Point(704, 363)
        Me.lblView.Name = "lblView"
        Me.lblView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblView.Size = New System.Drawing.Size(176, 35)
        Me.lblView.TabIndex = 62
        Me.lblView.Text = "View Swipe Filter"
        Me.lblView.UseVisualStyleBackColor = True
        '
        'btnnext16
        '
        Me.btnnext16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnnext16.Image = My.Resources.Resources.arrow_1_
        Me.btnnext16.Location = New System.Drawing.Point(670, 372)
        Me.btnnext16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnnext16.Name = "btnnext16"
        Me.btnnext16.Size = New System.Drawing.Size(27, 22)
        Me.btnnext16.TabIndex = 51
        '
        'lblURL
        '
        Me.lblURL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblURL.Location = New System.Drawing.Point(459, 15)
        Me.lblURL.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblURL.Name = "lblURL"
        Me.lblURL.Size = New System.Drawing.Size(436, 31)
        Me.lblURL.TabIndex = 50
        '
        'lblHelp1
        '
        Me.lblHelp1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblHelp1.Image = My.Resources.Resources.help1
        Me.lblHelp1.Location = New System.Drawing.Point(883, 480)
        Me.lblHelp1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp1.Name = "lblHelp1"
        Me.lblHelp1.Size = New System.Drawing.Size(30, 28)
        Me.lblHelp1.TabIndex = 49
        '
        'lblCancel
        '
        Me.lblCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(54, 482)
        Me.lblCancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(135, 31)
        Me.lblCancel.TabIndex = 48
        Me.lblCancel.Text = "Cancel"
        '
        'lblNext3
        '
        Me.lblNext3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNext3.Image = My.Resources.Resources.arrow_1_
        Me.lblNext3.Location = New System.Drawing.Point(32, 480)
        Me.lblNext3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNext3.Name = "lblNext3"
        Me.lblNext3.Size = New System.Drawing.Size(26, 29)
        Me.lblNext3.TabIndex = 47
        '
        'lblContacts7
        '
        Me.lblContacts7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblContacts7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblContacts7.Location = New System.Drawing.Point(530, 449)
        Me.lblContacts7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblContacts7.Name = "lblContacts7"
        Me.lblContacts7.Size = New System.Drawing.Size(279, 31)
        Me.lblContacts7.TabIndex = 46
        Me.lblContacts7.Text = "folder"
        '
        'lblBrowse2
        '
        Me.lblBrowse2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBrowse2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBrowse2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblBrowse2.Location = New System.Drawing.Point(483, 449)
        Me.lblBrowse2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBrowse2.Name = "lblBrowse2"
        Me.lblBrowse2.Size = New System.Drawing.Size(37, 30)
        Me.lblBrowse2.TabIndex = 45
        Me.lblBrowse2.Text = "..."
        Me.lblBrowse2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtFolder2
        '
        Me.txtFolder2.Location = New System.Drawing.Point(320, 448)
        Me.txtFolder2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFolder2.Name = "txtFolder2"
        Me.txtFolder2.Size = New System.Drawing.Size(152, 26)
        Me.txtFolder2.TabIndex = 44
        '
        'lblContacts4
        '
        Me.lblContacts4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblContacts4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblContacts4.Location = New System.Drawing.Point(54, 449)
        Me.lblContacts4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblContacts4.Name = "lblContacts4"
        Me.lblContacts4.Size = New System.Drawing.Size(264, 31)
        Me.lblContacts4.TabIndex = 43
        Me.lblContacts4.Text = "Add the selected Email IDs to  "
        '
        'lblNext2
        '
        Me.lblNext2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNext2.Image = My.Resources.Resources.arrow_1_
        Me.lblNext2.Location = New System.Drawing.Point(32, 445)
        Me.lblNext2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNext2.Name = "lblNext2"
        Me.lblNext2.Size = New System.Drawing.Size(26, 29)
        Me.lblNext2.TabIndex = 42
        '
        'lblContacts3
        '
        Me.lblContacts3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblContacts3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblContacts3.Location = New System.Drawing.Point(530, 412)
        Me.lblContacts3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblContacts3.Name = "lblContacts3"
        Me.lblContacts3.Size = New System.Drawing.Size(441, 31)
        Me.lblContacts3.TabIndex = 41
        Me.lblContacts3.Text = "folder && send them ContactsClinic Update Form"
        '
        'lblBrowse1
        '
        Me.lblBrowse1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBrowse1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblBrowse1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblBrowse1.Location = New System.Drawing.Point(483, 408)
        Me.lblBrowse1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBrowse1.Name = "lblBrowse1"
        Me.lblBrowse1.Size = New System.Drawing.Size(37, 30)
        Me.lblBrowse1.TabIndex = 40
        Me.lblBrowse1.Text = "..."
        Me.lblBrowse1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtFolder1
        '
        Me.txtFolder1.Location = New System.Drawing.Point(320, 408)
        Me.txtFolder1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFolder1.Name = "txtFolder1"
        Me.txtFolder1.Size = New System.Drawing.Size(152, 26)
        Me.txtFolder1.TabIndex = 39
        '
        'lblContacts2
        '
        Me.lblContacts2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblContacts2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblContacts2.Location = New System.Drawing.Point(54, 414)
        Me.lblContacts2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblContacts2.Name = "lblContacts2"
        Me.lblContacts2.Size = New System.Drawing.Size(279, 31)
        Me.lblContacts2.TabIndex = 38
        Me.lblContacts2.Text = "Add the selected Email IDs to  "
        '
        'lblnext1
        '
        Me.lblnext1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblnext1.Image = My.Resources.Resources.arrow_1_
        Me.lblnext1.Location = New System.Drawing.Point(32, 408)
        Me.lblnext1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblnext1.Name = "lblnext1"
        Me.lblnext1.Size = New System.Drawing.Size(26, 29)
        Me.lblnext1.TabIndex = 37
        '
        'lblSwipedCount
        '
        Me.lblSwipedCount.Location = New System.Drawing.Point(543, 369)
        Me.lblSwipedCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSwipedCount.Name = "lblSwipedCount"
        Me.lblSwipedCount.Size = New System.Drawing.Size(51, 22)
        Me.lblSwipedCount.TabIndex = 35
        Me.lblSwipedCount.Text = "100"
        '
        'lblSwipeEmail
        '
        Me.lblSwipeEmail.Location = New System.Drawing.Point(315, 369)
        Me.lblSwipeEmail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSwipeEmail.Name = "lblSwipeEmail"
        Me.lblSwipeEmail.Size = New System.Drawing.Size(219, 29)
        Me.lblSwipeEmail.TabIndex = 34
        Me.lblSwipeEmail.Text = "Swiped Email Addresses :"
        '
        'lblSelect
        '
        Me.lblSelect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblSelect.Location = New System.Drawing.Point(33, 372)
        Me.lblSelect.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(156, 29)
        Me.lblSelect.TabIndex = 33
        Me.lblSelect.Text = "Select/UnSelect All"
        '
        'dgvSwiped
        '
        Me.dgvSwiped.AllowUserToAddRows = False
        Me.dgvSwiped.AllowUserToDeleteRows = False
        Me.dgvSwiped.AllowUserToResizeColumns = False
        Me.dgvSwiped.AllowUserToResizeRows = False
        Me.dgvSwiped.BackgroundColor = System.Drawing.Color.White
        Me.dgvSwiped.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvSwiped.ColumnHeadersVisible = False
        Me.dgvSwiped.GridColor = System.Drawing.Color.White
        Me.dgvSwiped.Location = New System.Drawing.Point(37, 94)
        Me.dgvSwiped.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvSwiped.MultiSelect = False
        Me.dgvSwiped.Name = "dgvSwiped"
        Me.dgvSwiped.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvSwiped.RowHeadersVisible = False
        Me.dgvSwiped.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSwiped.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvSwiped.ShowCellErrors = False
        Me.dgvSwiped.ShowCellToolTips = False
        Me.dgvSwiped.ShowEditingIcon = False
        Me.dgvSwiped.ShowRowErrors = False
        Me.dgvSwiped.Size = New System.Drawing.Size(845, 259)
        Me.dgvSwiped.TabIndex = 32
        '
        'lblswipe
        '
        Me.lblswipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblswipe.Location = New System.Drawing.Point(32, 52)
        Me.lblswipe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblswipe.Name = "lblswipe"
        Me.lblswipe.Size = New System.Drawing.Size(613, 31)
        Me.lblswipe.TabIndex = 1
        Me.lblswipe.Text = "Note: The listed items are unavailable in your Outlook Contacts."
        '
        'lbltop
        '
        Me.lbltop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lbltop.Location = New System.Drawing.Point(33, 21)
        Me.lbltop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltop.Name = "lbltop"
        Me.lbltop.Size = New System.Drawing.Size(849, 31)
        Me.lbltop.TabIndex = 0
        Me.lbltop.Text = "List of New Email IDs Swiped from the folder <>."
        '
        'PnlCenter4
        '
        Me.PnlCenter4.Controls.Add(Me.lblRemove)
        Me.PnlCenter4.Controls.Add(Me.lblAdd)
        Me.PnlCenter4.Controls.Add(Me.lblNext)
        Me.PnlCenter4.Controls.Add(Me.lblBack2)
        Me.PnlCenter4.Controls.Add(Me.btnnext)
        Me.PnlCenter4.Controls.Add(Me.btnback2)
        Me.PnlCenter4.Controls.Add(Me.lblSelected2)
        Me.PnlCenter4.Controls.Add(Me.lblSelectedFolder)
        Me.PnlCenter4.Controls.Add(Me.lblHelp3)
        Me.PnlCenter4.Controls.Add(Me.PrgScanProcess)
        Me.PnlCenter4.Controls.Add(Me.dgvRight)
        Me.PnlCenter4.Controls.Add(Me.dgvLeft)
        Me.PnlCenter4.Controls.Add(Me.lblSelectedFields)
        Me.PnlCenter4.Controls.Add(Me.lblContactFields)
        Me.PnlCenter4.Controls.Add(Me.lblfields)
        Me.PnlCenter4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlCenter4.Location = New System.Drawing.Point(0, 0)
        Me.PnlCenter4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlCenter4.Name = "PnlCenter4"
        Me.PnlCenter4.Size = New System.Drawing.Size(947, 585)
        Me.PnlCenter4.TabIndex = 23
        Me.PnlCenter4.Tag = "choosefields"
        '
        'lblRemove
        '
        Me.lblRemove.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemove.Location = New System.Drawing.Point(374, 248)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemove.Size = New System.Drawing.Size(91, 29)
        Me.lblRemove.TabIndex = 73
        Me.lblRemove.Text = "Remove"
        Me.lblRemove.UseVisualStyleBackColor = True
        '
        'lblAdd
        '
        Me.lblAdd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdd.Location = New System.Drawing.Point(374, 198)
        Me.lblAdd.Name = "lblAdd"
        Me.lblAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAdd.Size = New System.Drawing.Size(91, 29)
        Me.lblAdd.TabIndex = 72
        Me.lblAdd.Text = "Add"
        Me.lblAdd.UseVisualStyleBackColor = True
        '
        'lblNext
        '
        Me.lblNext.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext.Location = New System.Drawing.Point(828, 482)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNext.Size = New System.Drawing.Size(67, 29)
        Me.lblNext.TabIndex = 71
        Me.lblNext.Text = "Next"
        Me.lblNext.UseVisualStyleBackColor = True
        '
        'lblBack2
        '
        Me.lblBack2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBack2.Location = New System.Drawing.Point(722, 481)
        Me.lblBack2.Name = "lblBack2"
        Me.lblBack2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBack2.Size = New System.Drawing.Size(67, 29)
        Me.lblBack2.TabIndex = 70
        Me.lblBack2.Text = "Back"
        Me.lblBack2.UseVisualStyleBackColor = True
        '
        'btnnext
        '
        Me.btnnext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnnext.Image = My.Resources.Resources.arrow_1_
        Me.btnnext.Location = New System.Drawing.Point(802, 486)
        Me.btnnext.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnnext.Name = "btnnext"
        Me.btnnext.Size = New System.Drawing.Size(27, 22)
        Me.btnnext.TabIndex = 54
        '
        'btnback2
        '
        Me.btnback2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnback2.Image = My.Resources.Resources.back_arrow
        Me.btnback2.Location = New System.Drawing.Point(698, 485)
        Me.btnback2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnback2.Name = "btnback2"
        Me.btnback2.Size = New System.Drawing.Size(27, 22)
        Me.btnback2.TabIndex = 53
        '
        'lblSelected2
        '
        Me.lblSelected2.AutoEllipsis = True
        Me.lblSelected2.Location = New System.Drawing.Point(216, 491)
        Me.lblSelected2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelected2.Name = "lblSelected2"
        Me.lblSelected2.Size = New System.Drawing.Size(404, 31)
        Me.lblSelected2.TabIndex = 41
        Me.lblSelected2.Text = "Contacts"
        '
        'lblSelectedFolder
        '
        Me.lblSelectedFolder.Location = New System.Drawing.Point(69, 491)
        Me.lblSelectedFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelectedFolder.Name = "lblSelectedFolder"
        Me.lblSelectedFolder.Size = New System.Drawing.Size(153, 31)
        Me.lblSelectedFolder.TabIndex = 40
        Me.lblSelectedFolder.Text = "Selected Folder(s):"
        '
        'lblHelp3
        '
        Me.lblHelp3.Image = My.Resources.Resources.help1
        Me.lblHelp3.Location = New System.Drawing.Point(69, 442)
        Me.lblHelp3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHelp3.Name = "lblHelp3"
        Me.lblHelp3.Size = New System.Drawing.Size(44, 31)
        Me.lblHelp3.TabIndex = 39
        '
        'PrgScanProcess
        '
        Me.PrgScanProcess.Location = New System.Drawing.Point(688, 449)
        Me.PrgScanProcess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PrgScanProcess.Name = "PrgScanProcess"
        Me.PrgScanProcess.Size = New System.Drawing.Size(224, 15)
        Me.PrgScanProcess.TabIndex = 36
        Me.PrgScanProcess.Visible = False
        '
        'dgvRight
        '
        Me.dgvRight.AllowUserToAddRows = False
        Me.dgvRight.AllowUserToDeleteRows = False
        Me.dgvRight.AllowUserToResizeColumns = False
        Me.dgvRight.AllowUserToResizeRows = False
        Me.dgvRight.BackgroundColor = System.Drawing.Color.White
        Me.dgvRight.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvRight.ColumnHeadersVisible = False
        Me.dgvRight.GridColor = System.Drawing.Color.White
        Me.dgvRight.Location = New System.Drawing.Point(500, 88)
        Me.dgvRight.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvRight.MultiSelect = False
        Me.dgvRight.Name = "dgvRight"
        Me.dgvRight.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvRight.RowHeadersVisible = False
        Me.dgvRight.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvRight.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvRight.ShowCellErrors = False
        Me.dgvRight.ShowCellToolTips = False
        Me.dgvRight.ShowEditingIcon = False
        Me.dgvRight.ShowRowErrors = False
        Me.dgvRight.Size = New System.Drawing.Size(244, 332)
        Me.dgvRight.TabIndex = 33
        '
        'dgvLeft
        '
        Me.dgvLeft.AllowUserToAddRows = False
        Me.dgvLeft.AllowUserToDeleteRows = False
        Me.dgvLeft.AllowUserToResizeColumns = False
        Me.dgvLeft.AllowUserToResizeRows = False
        Me.dgvLeft.BackgroundColor = System.Drawing.Color.White
        Me.dgvLeft.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvLeft.ColumnHeadersVisible = False
        Me.dgvLeft.GridColor = System.Drawing.Color.White
        Me.dgvLeft.Location = New System.Drawing.Point(75, 89)
        Me.dgvLeft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvLeft.Name = "dgvLeft"
        Me.dgvLeft.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvLeft.RowHeadersVisible = False
        Me.dgvLeft.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvLeft.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvLeft.ShowCellErrors = False
        Me.dgvLeft.ShowCellToolTips = False
        Me.dgvLeft.ShowEditingIcon = False
        Me.dgvLeft.ShowRowErrors = False
        Me.dgvLeft.Size = New System.Drawing.Size(244, 332)
        Me.dgvLeft.TabIndex = 32
        '
        'lblSelectedFields
        '
        Me.lblSelectedFields.Location = New System.Drawing.Point(495, 60)
        Me.lblSelectedFields.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelectedFields.Name = "lblSelectedFields"
        Me.lblSelectedFields.Size = New System.Drawing.Size(153, 31)
        Me.lblSelectedFields.TabIndex = 2
        Me.lblSelectedFields.Text = "Selected Fields"
        '
        'lblContactFields
        '
        Me.lblContactFields.Location = New System.Drawing.Point(71, 59)
        Me.lblContactFields.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblContactFields.Name = "lblContactFields"
        Me.lblContactFields.Size = New System.Drawing.Size(153, 31)
        Me.lblContactFields.TabIndex = 1
        Me.lblContactFields.Text = "Contacts Fields"
        '
        'lblfields
        '
        Me.lblfields.AutoSize = True
        Me.lblfields.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfields.Location = New System.Drawing.Point(69, 14)
        Me.lblfields.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblfields.Name = "lblfields"
        Me.lblfields.Size = New System.Drawing.Size(409, 25)
        Me.lblfields.TabIndex = 0
        Me.lblfields.Text = "Choose Contact fields to Scan for blank entries"
        '
        'tmrSMTP
        '
        Me.tmrSMTP.Interval = 10
        '
        'tmrWait
        '
        Me.tmrWait.Interval = 1
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.HeaderText = "Email1Address"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 200
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn2.HeaderText = "FullName"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "CompanyName"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "CityName"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "CountryName"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 150
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Folder"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Last Updated"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 150
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "sort"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Visible = False
        '
        'Contacts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(947, 585)
        Me.Controls.Add(Me.PnlCenter2)
        Me.Controls.Add(Me.PnlCenter7)
        Me.Controls.Add(Me.PnlCenter6)
        Me.Controls.Add(Me.PnlCenter1)
        Me.Controls.Add(Me.PnlCenter5)
        Me.Controls.Add(Me.PnlCenter4)
        Me.Controls.Add(Me.PnlCenter3)
        Me.Controls.Add(Me.PnlCenter8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Contacts"
        Me.Text = "Contacts Updater & Maintenance Wizard - ContactsClinic"
        Me.PnlCenter1.ResumeLayout(False)
        Me.PnlCenter1.PerformLayout()
        Me.pnlTrial.ResumeLayout(False)
        Me.PnlCenter2.ResumeLayout(False)
        Me.TabSend.ResumeLayout(False)
        Me.TabUpdater.ResumeLayout(False)
        Me.pnlupdater.ResumeLayout(False)
        Me.TabHeader.ResumeLayout(False)
        Me.TabHeader.PerformLayout()
        Me.TabHead.ResumeLayout(False)
        Me.TabHeaderr.ResumeLayout(False)
        Me.pnlsignature.ResumeLayout(False)
        Me.pnlsource.ResumeLayout(False)
        Me.pnlsource.PerformLayout()
        Me.TabFooter.ResumeLayout(False)
        Me.pnlfootersignature.ResumeLayout(False)
        Me.pnlfootersource.ResumeLayout(False)
        Me.pnlfootersource.PerformLayout()
        Me.TabPreview.ResumeLayout(False)
        Me.PnlCenter6.ResumeLayout(False)
        Me.TabProcess.ResumeLayout(False)
        Me.TabSwipeProcess.ResumeLayout(False)
        Me.PnlCenter7.ResumeLayout(False)
        Me.TabSelection.ResumeLayout(False)
        Me.TabContactsSelection.ResumeLayout(False)
        CType(Me.dgvContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlCenter8.ResumeLayout(False)
        Me.grbOther.ResumeLayout(False)
        Me.grbHome.ResumeLayout(False)
        Me.grbBusiness.ResumeLayout(False)
        Me.grbHeader.ResumeLayout(False)
        Me.pnlTopChooser.ResumeLayout(False)
        Me.PnlCenter5.ResumeLayout(False)
        Me.TabSendMail.ResumeLayout(False)
        Me.TabSendMails.ResumeLayout(False)
        Me.PnlCenter3.ResumeLayout(False)
        Me.PnlCenter3.PerformLayout()
        CType(Me.dgvSwiped, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PnlCenter4.ResumeLayout(False)
        Me.PnlCenter4.PerformLayout()
        CType(Me.dgvRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
