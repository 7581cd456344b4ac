Partial Class Emailid
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Emailid))
        Me.pnlcenter = New System.Windows.Forms.Panel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.Tabopt = New System.Windows.Forms.TabControl()
        Me.TabOwnEmails = New System.Windows.Forms.TabPage()
        Me.pnlbottomown = New System.Windows.Forms.Panel()
        Me.lblDeleteOwn = New System.Windows.Forms.Button()
        Me.lblAddOwn = New System.Windows.Forms.Button()
        Me.dgvEmailId = New System.Windows.Forms.DataGridView()
        Me.lblenter = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.pnlTopOwn = New System.Windows.Forms.Panel()
        Me.pnlown1 = New System.Windows.Forms.Panel()
        Me.lblown2 = New System.Windows.Forms.Label()
        Me.lbltop = New System.Windows.Forms.Label()
        Me.lblownimg = New System.Windows.Forms.Label()
        Me.TabSwipeFilters = New System.Windows.Forms.TabPage()
        Me.pnlbottomswipe = New System.Windows.Forms.Panel()
        Me.lblDeleteSwipe = New System.Windows.Forms.Button()
        Me.lblAddSwipe = New System.Windows.Forms.Button()
        Me.dgvFilter = New System.Windows.Forms.DataGridView()
        Me.lblswipedata = New System.Windows.Forms.Label()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.pnlTopSwipe = New System.Windows.Forms.Panel()
        Me.pnlswipe = New System.Windows.Forms.Panel()
        Me.lblswipe1 = New System.Windows.Forms.Label()
        Me.lblswipe2 = New System.Windows.Forms.Label()
        Me.lblSwipe = New System.Windows.Forms.Label()
        Me.TabUndeliverable = New System.Windows.Forms.TabPage()
        Me.pnlbottomundeliverable = New System.Windows.Forms.Panel()
        Me.TabWords = New System.Windows.Forms.TabControl()
        Me.TabUndeliverableMails = New System.Windows.Forms.TabPage()
        Me.lblUseDefault = New System.Windows.Forms.Button()
        Me.lbldeleteUndeliverable = New System.Windows.Forms.Button()
        Me.lblAddUndeliverable = New System.Windows.Forms.Button()
        Me.dgvUndeliver = New System.Windows.Forms.DataGridView()
        Me.txtUndeliver = New System.Windows.Forms.TextBox()
        Me.lblundeliverable1 = New System.Windows.Forms.Label()
        Me.TabMailWords = New System.Windows.Forms.TabPage()
        Me.lblDefaultWords = New System.Windows.Forms.Button()
        Me.lblDeleteWords = New System.Windows.Forms.Button()
        Me.lblAddWords = New System.Windows.Forms.Button()
        Me.dgvMailBox = New System.Windows.Forms.DataGridView()
        Me.txtMailBox = New System.Windows.Forms.TextBox()
        Me.lblMailBox = New System.Windows.Forms.Label()
        Me.pnlTopUndeliverable = New System.Windows.Forms.Panel()
        Me.pnlundeliverable = New System.Windows.Forms.Panel()
        Me.lblUndeliverable = New System.Windows.Forms.Label()
        Me.lblundeliverableImg = New System.Windows.Forms.Label()
        Me.TabContactsCache = New System.Windows.Forms.TabPage()
        Me.pnlbottomCache = New System.Windows.Forms.Panel()
        Me.dgvcache = New System.Windows.Forms.DataGridView()
        Me.WebEdit = New System.Windows.Forms.WebBrowser()
        Me.pnlTopCache = New System.Windows.Forms.Panel()
        Me.pnlcache = New System.Windows.Forms.Panel()
        Me.lblDays = New System.Windows.Forms.Label()
        Me.cboAutoRefresh = New System.Windows.Forms.ComboBox()
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox()
        Me.lblCache2 = New System.Windows.Forms.Label()
        Me.lblcache = New System.Windows.Forms.Label()
        Me.pnloption = New System.Windows.Forms.Panel()
        Me.lblTotContacts = New System.Windows.Forms.Label()
        Me.lblTotVal = New System.Windows.Forms.Label()
        Me.lblRefresh = New System.Windows.Forms.LinkLabel()
        Me.prgCache = New System.Windows.Forms.ProgressBar()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.TabSettings = New System.Windows.Forms.TabPage()
        Me.lblChange = New System.Windows.Forms.Button()
        Me.btnchange = New System.Windows.Forms.Label()
        Me.dgvTools = New System.Windows.Forms.DataGridView()
        Me.chksmartmix = New System.Windows.Forms.CheckBox()
        Me.lblsmartmix = New System.Windows.Forms.Label()
        Me.lbltoolbar = New System.Windows.Forms.Label()
        Me.lblsettings4 = New System.Windows.Forms.Label()
        Me.chkIEMenu = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblsettings3 = New System.Windows.Forms.Label()
        Me.lblwarning = New System.Windows.Forms.Label()
        Me.lblsettings2 = New System.Windows.Forms.Label()
        Me.lblUpdaterSettings = New System.Windows.Forms.Label()
        Me.pnlbottom = New System.Windows.Forms.Panel()
        Me.lblcancel = New System.Windows.Forms.Button()
        Me.lblOk = New System.Windows.Forms.Button()
        Me.btncancel = New System.Windows.Forms.Label()
        Me.btnok = New System.Windows.Forms.Label()
        Me.Tmrcache = New System.Windows.Forms.Timer(Me.components)
        Me.pnlcenter.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.Tabopt.SuspendLayout()
        Me.TabOwnEmails.SuspendLayout()
        Me.pnlbottomown.SuspendLayout()
        CType(Me.dgvEmailId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTopOwn.SuspendLayout()
        Me.pnlown1.SuspendLayout()
        Me.TabSwipeFilters.SuspendLayout()
        Me.pnlbottomswipe.SuspendLayout()
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTopSwipe.SuspendLayout()
        Me.pnlswipe.SuspendLayout()
        Me.TabUndeliverable.SuspendLayout()
        Me.pnlbottomundeliverable.SuspendLayout()
        Me.TabWords.SuspendLayout()
        Me.TabUndeliverableMails.SuspendLayout()
        CType(Me.dgvUndeliver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabMailWords.SuspendLayout()
        CType(Me.dgvMailBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTopUndeliverable.SuspendLayout()
        Me.pnlundeliverable.SuspendLayout()
        Me.TabContactsCache.SuspendLayout()
        Me.pnlbottomCache.SuspendLayout()
        CType(Me.dgvcache, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTopCache.SuspendLayout()
        Me.pnlcache.SuspendLayout()
        Me.pnloption.SuspendLayout()
        Me.TabSettings.SuspendLayout()
        CType(Me.dgvTools, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlbottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlcenter
        '
        Me.pnlcenter.Controls.Add(Me.pnlTop)
        Me.pnlcenter.Controls.Add(Me.pnlbottom)
        Me.pnlcenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlcenter.Location = New System.Drawing.Point(0, 0)
        Me.pnlcenter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlcenter.Name = "pnlcenter"
        Me.pnlcenter.Size = New System.Drawing.Size(672, 568)
        Me.pnlcenter.TabIndex = 0
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.Tabopt)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(672, 520)
        Me.pnlTop.TabIndex = 1
        '
        'Tabopt
        '
        Me.Tabopt.Controls.Add(Me.TabOwnEmails)
        Me.Tabopt.Controls.Add(Me.TabSwipeFilters)
        Me.Tabopt.Controls.Add(Me.TabUndeliverable)
        Me.Tabopt.Controls.Add(Me.TabContactsCache)
        Me.Tabopt.Controls.Add(Me.TabSettings)
        Me.Tabopt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tabopt.Location = New System.Drawing.Point(0, 0)
        Me.Tabopt.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Tabopt.Name = "Tabopt"
        Me.Tabopt.SelectedIndex = 0
        Me.Tabopt.Size = New System.Drawing.Size(672, 520)
        Me.Tabopt.TabIndex = 0
        '
        'TabOwnEmails
        '
        Me.TabOwnEmails.Controls.Add(Me.pnlbottomown)
        Me.TabOwnEmails.Controls.Add(Me.pnlTopOwn)
        Me.TabOwnEmails.Location = New System.Drawing.Point(4, 29)
        Me.TabOwnEmails.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabOwnEmails.Name = "TabOwnEmails"
        Me.TabOwnEmails.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabOwnEmails.Size = New System.Drawing.Size(664, 487)
        Me.TabOwnEmails.TabIndex = 0
        Me.TabOwnEmails.Text = "Own Emails"
        Me.TabOwnEmails.UseVisualStyleBackColor = True
        '
        'pnlbottomown
        '
        Me.pnlbottomown.Controls.Add(Me.lblDeleteOwn)
        Me.pnlbottomown.Controls.Add(Me.lblAddOwn)
        Me.pnlbottomown.Controls.Add(Me.dgvEmailId)
        Me.pnlbottomown.Controls.Add(Me.lblenter)
        Me.pnlbottomown.Controls.Add(Me.txtEmail)
        Me.pnlbottomown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlbottomown.Location = New System.Drawing.Point(4, 94)
        Me.pnlbottomown.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlbottomown.Name = "pnlbottomown"
        Me.pnlbottomown.Size = New System.Drawing.Size(656, 388)
        Me.pnlbottomown.TabIndex = 1
        '
        'lblDeleteOwn
        '
        Me.lblDeleteOwn.BackColor = System.Drawing.Color.White
        Me.lblDeleteOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblDeleteOwn.Location = New System.Drawing.Point(562, 101)
        Me.lblDeleteOwn.Name = "lblDeleteOwn"
        Me.lblDeleteOwn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeleteOwn.Size = New System.Drawing.Size(71, 29)
        Me.lblDeleteOwn.TabIndex = 64
        Me.lblDeleteOwn.Text = "Delete"
        Me.lblDeleteOwn.UseVisualStyleBackColor = False
        '
        'lblAddOwn
        '
        Me.lblAddOwn.BackColor = System.Drawing.Color.White
        Me.lblAddOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblAddOwn.Location = New System.Drawing.Point(562, 48)
        Me.lblAddOwn.Name = "lblAddOwn"
        Me.lblAddOwn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddOwn.Size = New System.Drawing.Size(71, 29)
        Me.lblAddOwn.TabIndex = 63
        Me.lblAddOwn.Text = "Add"
        Me.lblAddOwn.UseVisualStyleBackColor = False
        '
        'dgvEmailId
        '
        Me.dgvEmailId.AllowUserToAddRows = False
        Me.dgvEmailId.AllowUserToDeleteRows = False
        Me.dgvEmailId.AllowUserToResizeColumns = False
        Me.dgvEmailId.AllowUserToResizeRows = False
        Me.dgvEmailId.BackgroundColor = System.Drawing.Color.White
        Me.dgvEmailId.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvEmailId.ColumnHeadersVisible = False
        Me.dgvEmailId.GridColor = System.Drawing.Color.White
        Me.dgvEmailId.Location = New System.Drawing.Point(10, 101)
        Me.dgvEmailId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvEmailId.MultiSelect = False
        Me.dgvEmailId.Name = "dgvEmailId"
        Me.dgvEmailId.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvEmailId.RowHeadersVisible = False
        Me.dgvEmailId.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvEmailId.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvEmailId.ShowCellErrors = False
        Me.dgvEmailId.ShowCellToolTips = False
        Me.dgvEmailId.ShowEditingIcon = False
        Me.dgvEmailId.ShowRowErrors = False
        Me.dgvEmailId.Size = New System.Drawing.Size(548, 259)
        Me.dgvEmailId.TabIndex = 31
        '
        'lblenter
        '
        Me.lblenter.Location = New System.Drawing.Point(6, 5)
        Me.lblenter.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblenter.Name = "lblenter"
        Me.lblenter.Size = New System.Drawing.Size(651, 39)
        Me.lblenter.TabIndex = 3
        Me.lblenter.Text = "Enter the Email Address here : "
        Me.lblenter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(10, 48)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(545, 26)
        Me.txtEmail.TabIndex = 2
        '
        'pnlTopOwn
        '
        Me.pnlTopOwn.Controls.Add(Me.pnlown1)
        Me.pnlTopOwn.Controls.Add(Me.lblownimg)
        Me.pnlTopOwn.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopOwn.Location = New System.Drawing.Point(4, 5)
        Me.pnlTopOwn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTopOwn.Name = "pnlTopOwn"
        Me.pnlTopOwn.Size = New System.Drawing.Size(656, 89)
        Me.pnlTopOwn.TabIndex = 0
        '
        'pnlown1
        '
        Me.pnlown1.Controls.Add(Me.lblown2)
        Me.pnlown1.Controls.Add(Me.lbltop)
        Me.pnlown1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlown1.Location = New System.Drawing.Point(87, 0)
        Me.pnlown1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlown1.Name = "pnlown1"
        Me.pnlown1.Size = New System.Drawing.Size(569, 89)
        Me.pnlown1.TabIndex = 1
        '
        'lblown2
        '
        Me.lblown2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblown2.Location = New System.Drawing.Point(0, 52)
        Me.lblown2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblown2.Name = "lblown2"
        Me.lblown2.Size = New System.Drawing.Size(569, 37)
        Me.lblown2.TabIndex = 1
        Me.lblown2.Text = "Your emails will not be imported into contacts during swipe process."
        '
        'lbltop
        '
        Me.lbltop.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbltop.Location = New System.Drawing.Point(0, 0)
        Me.lbltop.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltop.Name = "lbltop"
        Me.lbltop.Size = New System.Drawing.Size(569, 52)
        Me.lbltop.TabIndex = 0
        Me.lbltop.Text = "Please input all your Email Addresses that you have owned."
        Me.lbltop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblownimg
        '
        Me.lblownimg.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblownimg.Image = My.Resources.Resources.img1
        Me.lblownimg.Location = New System.Drawing.Point(0, 0)
        Me.lblownimg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblownimg.Name = "lblownimg"
        Me.lblownimg.Size = New System.Drawing.Size(87, 89)
        Me.lblownimg.TabIndex = 0
        '
        'TabSwipeFilters
        '
        Me.TabSwipeFilters.Controls.Add(Me.pnlbottomswipe)
        Me.TabSwipeFilters.Controls.Add(Me.pnlTopSwipe)
        Me.TabSwipeFilters.Location = New System.Drawing.Point(4, 29)
        Me.TabSwipeFilters.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSwipeFilters.Name = "TabSwipeFilters"
        Me.TabSwipeFilters.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSwipeFilters.Size = New System.Drawing.Size(664, 487)
        Me.TabSwipeFilters.TabIndex = 1
        Me.TabSwipeFilters.Text = "Swipe Filters"
        Me.TabSwipeFilters.UseVisualStyleBackColor = True
        '
        'pnlbottomswipe
        '
        Me.pnlbottomswipe.Controls.Add(Me.lblDeleteSwipe)
        Me.pnlbottomswipe.Controls.Add(Me.lblAddSwipe)
        Me.pnlbottomswipe.Controls.Add(Me.dgvFilter)
        Me.pnlbottomswipe.Controls.Add(Me.lblswipedata)
        Me.pnlbottomswipe.Controls.Add(Me.txtFilter)
        Me.pnlbottomswipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlbottomswipe.Location = New System.Drawing.Point(4, 94)
        Me.pnlbottomswipe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlbottomswipe.Name = "pnlbottomswipe"
        Me.pnlbottomswipe.Size = New System.Drawing.Size(656, 388)
        Me.pnlbottomswipe.TabIndex = 2
        '
        'lblDeleteSwipe
        '
        Me.lblDeleteSwipe.BackColor = System.Drawing.Color.White
        Me.lblDeleteSwipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblDeleteSwipe.Location = New System.Drawing.Point(565, 101)
        Me.lblDeleteSwipe.Name = "lblDeleteSwipe"
        Me.lblDeleteSwipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeleteSwipe.Size = New System.Drawing.Size(71, 29)
        Me.lblDeleteSwipe.TabIndex = 66
        Me.lblDeleteSwipe.Text = "Delete"
        Me.lblDeleteSwipe.UseVisualStyleBackColor = False
        '
        'lblAddSwipe
        '
        Me.lblAddSwipe.BackColor = System.Drawing.Color.White
        Me.lblAddSwipe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblAddSwipe.Location = New System.Drawing.Point(565, 45)
        Me.lblAddSwipe.Name = "lblAddSwipe"
        Me.lblAddSwipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddSwipe.Size = New System.Drawing.Size(71, 29)
        Me.lblAddSwipe.TabIndex = 65
        Me.lblAddSwipe.Text = "Add"
        Me.lblAddSwipe.UseVisualStyleBackColor = False
        '
        'dgvFilter
        '
        Me.dgvFilter.AllowUserToAddRows = False
        Me.dgvFilter.AllowUserToDeleteRows = False
        Me.dgvFilter.AllowUserToResizeColumns = False
        Me.dgvFilter.AllowUserToResizeRows = False
        Me.dgvFilter.BackgroundColor = System.Drawing.Color.White
        Me.dgvFilter.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvFilter.ColumnHeadersVisible = False
        Me.dgvFilter.GridColor = System.Drawing.Color.White
        Me.dgvFilter.Location = New System.Drawing.Point(10, 101)
        Me.dgvFilter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvFilter.MultiSelect = False
        Me.dgvFilter.Name = "dgvFilter"
        Me.dgvFilter.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvFilter.RowHeadersVisible = False
        Me.dgvFilter.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvFilter.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvFilter.ShowCellErrors = False
        Me.dgvFilter.ShowCellToolTips = False
        Me.dgvFilter.ShowEditingIcon = False
        Me.dgvFilter.ShowRowErrors = False
        Me.dgvFilter.Size = New System.Drawing.Size(548, 259)
        Me.dgvFilter.TabIndex = 32
        '
        'lblswipedata
        '
        Me.lblswipedata.Location = New System.Drawing.Point(6, 5)
        Me.lblswipedata.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblswipedata.Name = "lblswipedata"
        Me.lblswipedata.Size = New System.Drawing.Size(651, 39)
        Me.lblswipedata.TabIndex = 3
        Me.lblswipedata.Text = "Enter Swipe Filter Datas : "
        Me.lblswipedata.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFilter
        '
        Me.txtFilter.Location = New System.Drawing.Point(10, 48)
        Me.txtFilter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(545, 26)
        Me.txtFilter.TabIndex = 2
        '
        'pnlTopSwipe
        '
        Me.pnlTopSwipe.Controls.Add(Me.pnlswipe)
        Me.pnlTopSwipe.Controls.Add(Me.lblSwipe)
        Me.pnlTopSwipe.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopSwipe.Location = New System.Drawing.Point(4, 5)
        Me.pnlTopSwipe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTopSwipe.Name = "pnlTopSwipe"
        Me.pnlTopSwipe.Size = New System.Drawing.Size(656, 89)
        Me.pnlTopSwipe.TabIndex = 1
        '
        'pnlswipe
        '
        Me.pnlswipe.Controls.Add(Me.lblswipe1)
        Me.pnlswipe.Controls.Add(Me.lblswipe2)
        Me.pnlswipe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlswipe.Location = New System.Drawing.Point(78, 0)
        Me.pnlswipe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlswipe.Name = "pnlswipe"
        Me.pnlswipe.Size = New System.Drawing.Size(578, 89)
        Me.pnlswipe.TabIndex = 1
        '
        'lblswipe1
        '
        Me.lblswipe1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblswipe1.Location = New System.Drawing.Point(0, 52)
        Me.lblswipe1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblswipe1.Name = "lblswipe1"
        Me.lblswipe1.Size = New System.Drawing.Size(578, 37)
        Me.lblswipe1.TabIndex = 1
        Me.lblswipe1.Text = "Ex. input formats : CompetitorName, Competitor@domain.com,                                       Competitor@emailid.com"
        '
        'lblswipe2
        '
        Me.lblswipe2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblswipe2.Location = New System.Drawing.Point(0, 0)
        Me.lblswipe2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblswipe2.Name = "lblswipe2"
        Me.lblswipe2.Size = New System.Drawing.Size(578, 52)
        Me.lblswipe2.TabIndex = 0
        Me.lblswipe2.Text = "You may use filter in order to block unnecessary Emails extracted while during Sw" & _
    "ipe function."
        Me.lblswipe2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSwipe
        '
        Me.lblSwipe.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSwipe.Image = My.Resources.Resources.img2
        Me.lblSwipe.Location = New System.Drawing.Point(0, 0)
        Me.lblSwipe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSwipe.Name = "lblSwipe"
        Me.lblSwipe.Size = New System.Drawing.Size(78, 89)
        Me.lblSwipe.TabIndex = 0
        '
        'TabUndeliverable
        '
        Me.TabUndeliverable.Controls.Add(Me.pnlbottomundeliverable)
        Me.TabUndeliverable.Controls.Add(Me.pnlTopUndeliverable)
        Me.TabUndeliverable.Location = New System.Drawing.Point(4, 29)
        Me.TabUndeliverable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabUndeliverable.Name = "TabUndeliverable"
        Me.TabUndeliverable.Size = New System.Drawing.Size(664, 487)
        Me.TabUndeliverable.TabIndex = 2
        Me.TabUndeliverable.Text = "Undeliverable Contents"
        Me.TabUndeliverable.UseVisualStyleBackColor = True
        '
        'pnlbottomundeliverable
        '
        Me.pnlbottomundeliverable.Controls.Add(Me.TabWords)
        Me.pnlbottomundeliverable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlbottomundeliverable.Location = New System.Drawing.Point(0, 89)
        Me.pnlbottomundeliverable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlbottomundeliverable.Name = "pnlbottomundeliverable"
        Me.pnlbottomundeliverable.Size = New System.Drawing.Size(664, 398)
        Me.pnlbottomundeliverable.TabIndex = 3
        '
        'TabWords
        '
        Me.TabWords.Controls.Add(Me.TabUndeliverableMails)
        Me.TabWords.Controls.Add(Me.TabMailWords)
        Me.TabWords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabWords.Location = New System.Drawing.Point(0, 0)
        Me.TabWords.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabWords.Name = "TabWords"
        Me.TabWords.SelectedIndex = 0
        Me.TabWords.Size = New System.Drawing.Size(664, 398)
        Me.TabWords.TabIndex = 0
        '
        'TabUndeliverableMails
        '
        Me.TabUndeliverableMails.Controls.Add(Me.lblUseDefault)
        Me.TabUndeliverableMails.Controls.Add(Me.lbldeleteUndeliverable)
        Me.TabUndeliverableMails.Controls.Add(Me.lblAddUndeliverable)
        Me.TabUndeliverableMails.Controls.Add(Me.dgvUndeliver)
        Me.TabUndeliverableMails.Controls.Add(Me.txtUndeliver)
        Me.TabUndeliverableMails.Controls.Add(Me.lblundeliverable1)
        Me.TabUndeliverableMails.Location = New System.Drawing.Point(4, 29)
        Me.TabUndeliverableMails.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabUndeliverableMails.Name = "TabUndeliverableMails"
        Me.TabUndeliverableMails.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabUndeliverableMails.Size = New System.Drawing.Size(656, 365)
        Me.TabUndeliverableMails.TabIndex = 0
        Me.TabUndeliverableMails.Text = "Undeliverable Mails"
        Me.TabUndeliverableMails.UseVisualStyleBackColor = True
        '
        'lblUseDefault
        '
        Me.lblUseDefault.BackColor = System.Drawing.Color.White
        Me.lblUseDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblUseDefault.Location = New System.Drawing.Point(526, 158)
        Me.lblUseDefault.Name = "lblUseDefault"
        Me.lblUseDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseDefault.Size = New System.Drawing.Size(113, 29)
        Me.lblUseDefault.TabIndex = 69
        Me.lblUseDefault.Text = "Use Defaults"
        Me.lblUseDefault.UseVisualStyleBackColor = False
        '
        'lbldeleteUndeliverable
        '
        Me.lbldeleteUndeliverable.BackColor = System.Drawing.Color.White
        Me.lbldeleteUndeliverable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lbldeleteUndeliverable.Location = New System.Drawing.Point(526, 111)
        Me.lbldeleteUndeliverable.Name = "lbldeleteUndeliverable"
        Me.lbldeleteUndeliverable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbldeleteUndeliverable.Size = New System.Drawing.Size(71, 29)
        Me.lbldeleteUndeliverable.TabIndex = 68
        Me.lbldeleteUndeliverable.Text = "Delete"
        Me.lbldeleteUndeliverable.UseVisualStyleBackColor = False
        '
        'lblAddUndeliverable
        '
        Me.lblAddUndeliverable.BackColor = System.Drawing.Color.White
        Me.lblAddUndeliverable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblAddUndeliverable.Location = New System.Drawing.Point(526, 57)
        Me.lblAddUndeliverable.Name = "lblAddUndeliverable"
        Me.lblAddUndeliverable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddUndeliverable.Size = New System.Drawing.Size(71, 29)
        Me.lblAddUndeliverable.TabIndex = 67
        Me.lblAddUndeliverable.Text = "Add"
        Me.lblAddUndeliverable.UseVisualStyleBackColor = False
        '
        'dgvUndeliver
        '
        Me.dgvUndeliver.AllowUserToAddRows = False
        Me.dgvUndeliver.AllowUserToDeleteRows = False
        Me.dgvUndeliver.AllowUserToResizeColumns = False
        Me.dgvUndeliver.AllowUserToResizeRows = False
        Me.dgvUndeliver.BackgroundColor = System.Drawing.Color.White
        Me.dgvUndeliver.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvUndeliver.ColumnHeadersVisible = False
        Me.dgvUndeliver.GridColor = System.Drawing.Color.White
        Me.dgvUndeliver.Location = New System.Drawing.Point(14, 111)
        Me.dgvUndeliver.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvUndeliver.MultiSelect = False
        Me.dgvUndeliver.Name = "dgvUndeliver"
        Me.dgvUndeliver.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvUndeliver.RowHeadersVisible = False
        Me.dgvUndeliver.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvUndeliver.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvUndeliver.ShowCellErrors = False
        Me.dgvUndeliver.ShowCellToolTips = False
        Me.dgvUndeliver.ShowEditingIcon = False
        Me.dgvUndeliver.ShowRowErrors = False
        Me.dgvUndeliver.Size = New System.Drawing.Size(500, 214)
        Me.dgvUndeliver.TabIndex = 32
        '
        'txtUndeliver
        '
        Me.txtUndeliver.Location = New System.Drawing.Point(14, 58)
        Me.txtUndeliver.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtUndeliver.Name = "txtUndeliver"
        Me.txtUndeliver.Size = New System.Drawing.Size(498, 26)
        Me.txtUndeliver.TabIndex = 10
        '
        'lblundeliverable1
        '
        Me.lblundeliverable1.Location = New System.Drawing.Point(9, 19)
        Me.lblundeliverable1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblundeliverable1.Name = "lblundeliverable1"
        Me.lblundeliverable1.Size = New System.Drawing.Size(441, 34)
        Me.lblundeliverable1.TabIndex = 9
        Me.lblundeliverable1.Text = "Enter your Specification : (Example : ""Undelivered"")"
        '
        'TabMailWords
        '
        Me.TabMailWords.Controls.Add(Me.lblDefaultWords)
        Me.TabMailWords.Controls.Add(Me.lblDeleteWords)
        Me.TabMailWords.Controls.Add(Me.lblAddWords)
        Me.TabMailWords.Controls.Add(Me.dgvMailBox)
        Me.TabMailWords.Controls.Add(Me.txtMailBox)
        Me.TabMailWords.Controls.Add(Me.lblMailBox)
        Me.TabMailWords.Location = New System.Drawing.Point(4, 29)
        Me.TabMailWords.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabMailWords.Name = "TabMailWords"
        Me.TabMailWords.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabMailWords.Size = New System.Drawing.Size(656, 365)
        Me.TabMailWords.TabIndex = 1
        Me.TabMailWords.Text = "Mail Full Words"
        Me.TabMailWords.UseVisualStyleBackColor = True
        '
        'lblDefaultWords
        '
        Me.lblDefaultWords.BackColor = System.Drawing.Color.White
        Me.lblDefaultWords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblDefaultWords.Location = New System.Drawing.Point(526, 163)
        Me.lblDefaultWords.Name = "lblDefaultWords"
        Me.lblDefaultWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefaultWords.Size = New System.Drawing.Size(113, 29)
        Me.lblDefaultWords.TabIndex = 72
        Me.lblDefaultWords.Text = "Use Defaults"
        Me.lblDefaultWords.UseVisualStyleBackColor = False
        '
        'lblDeleteWords
        '
        Me.lblDeleteWords.BackColor = System.Drawing.Color.White
        Me.lblDeleteWords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblDeleteWords.Location = New System.Drawing.Point(526, 117)
        Me.lblDeleteWords.Name = "lblDeleteWords"
        Me.lblDeleteWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDeleteWords.Size = New System.Drawing.Size(71, 29)
        Me.lblDeleteWords.TabIndex = 71
        Me.lblDeleteWords.Text = "Delete"
        Me.lblDeleteWords.UseVisualStyleBackColor = False
        '
        'lblAddWords
        '
        Me.lblAddWords.BackColor = System.Drawing.Color.White
        Me.lblAddWords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.lblAddWords.Location = New System.Drawing.Point(526, 58)
        Me.lblAddWords.Name = "lblAddWords"
        Me.lblAddWords.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddWords.Size = New System.Drawing.Size(71, 29)
        Me.lblAddWords.TabIndex = 70
        Me.lblAddWords.Text = "Add"
        Me.lblAddWords.UseVisualStyleBackColor = False
        '
        'dgvMailBox
        '
        Me.dgvMailBox.AllowUserToAddRows = False
        Me.dgvMailBox.AllowUserToDeleteRows = False
        Me.dgvMailBox.AllowUserToResizeColumns = False
        Me.dgvMailBox.AllowUserToResizeRows = False
        Me.dgvMailBox.BackgroundColor = System.Drawing.Color.White
        Me.dgvMailBox.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvMailBox.ColumnHeadersVisible = False
        Me.dgvMailBox.GridColor = System.Drawing.Color.White
        Me.dgvMailBox.Location = New System.Drawing.Point(14, 111)
        Me.dgvMailBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvMailBox.MultiSelect = False
        Me.dgvMailBox.Name = "dgvMailBox"
        Me.dgvMailBox.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvMailBox.RowHeadersVisible = False
        Me.dgvMailBox.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvMailBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvMailBox.ShowCellErrors = False
        Me.dgvMailBox.ShowCellToolTips = False
        Me.dgvMailBox.ShowEditingIcon = False
        Me.dgvMailBox.ShowRowErrors = False
        Me.dgvMailBox.Size = New System.Drawing.Size(500, 214)
        Me.dgvMailBox.TabIndex = 33
        '
        'txtMailBox
        '
        Me.txtMailBox.Location = New System.Drawing.Point(14, 58)
        Me.txtMailBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMailBox.Name = "txtMailBox"
        Me.txtMailBox.Size = New System.Drawing.Size(498, 26)
        Me.txtMailBox.TabIndex = 16
        '
        'lblMailBox
        '
        Me.lblMailBox.Location = New System.Drawing.Point(9, 19)
        Me.lblMailBox.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMailBox.Name = "lblMailBox"
        Me.lblMailBox.Size = New System.Drawing.Size(441, 34)
        Me.lblMailBox.TabIndex = 15
        Me.lblMailBox.Text = "Enter your Specification : (Example : ""Mailbox is full"")"
        '
        'pnlTopUndeliverable
        '
        Me.pnlTopUndeliverable.Controls.Add(Me.pnlundeliverable)
        Me.pnlTopUndeliverable.Controls.Add(Me.lblundeliverableImg)
        Me.pnlTopUndeliverable.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopUndeliverable.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopUndeliverable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTopUndeliverable.Name = "pnlTopUndeliverable"
        Me.pnlTopUndeliverable.Size = New System.Drawing.Size(664, 89)
        Me.pnlTopUndeliverable.TabIndex = 2
        '
        'pnlundeliverable
        '
        Me.pnlundeliverable.Controls.Add(Me.lblUndeliverable)
        Me.pnlundeliverable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlundeliverable.Location = New System.Drawing.Point(78, 0)
        Me.pnlundeliverable.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlundeliverable.Name = "pnlundeliverable"
        Me.pnlundeliverable.Size = New System.Drawing.Size(586, 89)
        Me.pnlundeliverable.TabIndex = 1
        '
        'lblUndeliverable
        '
        Me.lblUndeliverable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUndeliverable.Location = New System.Drawing.Point(0, 0)
        Me.lblUndeliverable.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUndeliverable.Name = "lblUndeliverable"
        Me.lblUndeliverable.Size = New System.Drawing.Size(586, 89)
        Me.lblUndeliverable.TabIndex = 0
        Me.lblUndeliverable.Text = "Input Synonyms && Language Slang to Process Undelivered Mails Efficiently.These a" & _
    "re used for processing undelivered Emails."
        Me.lblUndeliverable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblundeliverableImg
        '
        Me.lblundeliverableImg.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblundeliverableImg.Image = My.Resources.Resources.img3
        Me.lblundeliverableImg.Location = New System.Drawing.Point(0, 0)
        Me.lblundeliverableImg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblundeliverableImg.Name = "lblundeliverableImg"
        Me.lblundeliverableImg.Size = New System.Drawing.Size(78, 89)
        Me.lblundeliverableImg.TabIndex = 0
        '
        'TabContactsCache
        '
        Me.TabContactsCache.Controls.Add(Me.pnlbottomCache)
        Me.TabContactsCache.Controls.Add(Me.pnlTopCache)
        Me.TabContactsCache.Controls.Add(Me.pnloption)
        Me.TabContactsCache.Location = New System.Drawing.Point(4, 29)
        Me.TabContactsCache.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabContactsCache.Name = "TabContactsCache"
        Me.TabContactsCache.Size = New System.Drawing.Size(664, 487)
        Me.TabContactsCache.TabIndex = 3
        Me.TabContactsCache.Text = "Contacts Cache"
        Me.TabContactsCache.UseVisualStyleBackColor = True
        '
        'pnlbottomCache
        '
        Me.pnlbottomCache.Controls.Add(Me.dgvcache)
        Me.pnlbottomCache.Controls.Add(Me.WebEdit)
        Me.pnlbottomCache.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlbottomCache.Location = New System.Drawing.Point(0, 89)
        Me.pnlbottomCache.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlbottomCache.Name = "pnlbottomCache"
        Me.pnlbottomCache.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlbottomCache.Size = New System.Drawing.Size(664, 330)
        Me.pnlbottomCache.TabIndex = 4
        '
        'dgvcache
        '
        Me.dgvcache.AllowUserToAddRows = False
        Me.dgvcache.AllowUserToDeleteRows = False
        Me.dgvcache.AllowUserToResizeRows = False
        Me.dgvcache.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvcache.BackgroundColor = System.Drawing.Color.White
        Me.dgvcache.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvcache.ColumnHeadersVisible = False
        Me.dgvcache.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvcache.GridColor = System.Drawing.Color.White
        Me.dgvcache.Location = New System.Drawing.Point(1, 32)
        Me.dgvcache.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvcache.MultiSelect = False
        Me.dgvcache.Name = "dgvcache"
        Me.dgvcache.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvcache.RowHeadersVisible = False
        Me.dgvcache.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvcache.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvcache.ShowCellErrors = False
        Me.dgvcache.ShowCellToolTips = False
        Me.dgvcache.ShowEditingIcon = False
        Me.dgvcache.ShowRowErrors = False
        Me.dgvcache.Size = New System.Drawing.Size(662, 297)
        Me.dgvcache.TabIndex = 32
        '
        'WebEdit
        '
        Me.WebEdit.Dock = System.Windows.Forms.DockStyle.Top
        Me.WebEdit.Location = New System.Drawing.Point(1, 1)
        Me.WebEdit.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.WebEdit.MinimumSize = New System.Drawing.Size(30, 31)
        Me.WebEdit.Name = "WebEdit"
        Me.WebEdit.Size = New System.Drawing.Size(662, 31)
        Me.WebEdit.TabIndex = 0
        Me.WebEdit.Visible = False
        '
        'pnlTopCache
        '
        Me.pnlTopCache.Controls.Add(Me.pnlcache)
        Me.pnlTopCache.Controls.Add(Me.lblcache)
        Me.pnlTopCache.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopCache.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopCache.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTopCache.Name = "pnlTopCache"
        Me.pnlTopCache.Size = New System.Drawing.Size(664, 89)
        Me.pnlTopCache.TabIndex = 3
        '
        'pnlcache
        '
        Me.pnlcache.Controls.Add(Me.lblDays)
        Me.pnlcache.Controls.Add(Me.cboAutoRefresh)
        Me.pnlcache.Controls.Add(Me.chkAutoRefresh)
        Me.pnlcache.Controls.Add(Me.lblCache2)
        Me.pnlcache.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlcache.Location = New System.Drawing.Point(78, 0)
        Me.pnlcache.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlcache.Name = "pnlcache"
        Me.pnlcache.Size = New System.Drawing.Size(586, 89)
        Me.pnlcache.TabIndex = 1
        '
        'lblDays
        '
        Me.lblDays.Location = New System.Drawing.Point(518, 60)
        Me.lblDays.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDays.Name = "lblDays"
        Me.lblDays.Size = New System.Drawing.Size(53, 21)
        Me.lblDays.TabIndex = 3
        Me.lblDays.Text = "Days"
        '
        'cboAutoRefresh
        '
        Me.cboAutoRefresh.FormattingEnabled = True
        Me.cboAutoRefresh.Location = New System.Drawing.Point(444, 52)
        Me.cboAutoRefresh.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboAutoRefresh.Name = "cboAutoRefresh"
        Me.cboAutoRefresh.Size = New System.Drawing.Size(62, 28)
        Me.cboAutoRefresh.TabIndex = 2
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.Location = New System.Drawing.Point(90, 52)
        Me.chkAutoRefresh.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Size = New System.Drawing.Size(345, 32)
        Me.chkAutoRefresh.TabIndex = 1
        Me.chkAutoRefresh.Text = "&Automatically refresh cache for every "
        Me.chkAutoRefresh.UseVisualStyleBackColor = True
        '
        'lblCache2
        '
        Me.lblCache2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCache2.Location = New System.Drawing.Point(0, 0)
        Me.lblCache2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCache2.Name = "lblCache2"
        Me.lblCache2.Size = New System.Drawing.Size(586, 61)
        Me.lblCache2.TabIndex = 0
        Me.lblCache2.Text = "ContactsClinic maintains a cache of Email IDs that are in your Outlook Contact fo" & _
    "lders. It is useful during 'Swipe Mails' and 'Mass Import Wizard'."
        Me.lblCache2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblcache
        '
        Me.lblcache.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblcache.Image = My.Resources.Resources.img41
        Me.lblcache.Location = New System.Drawing.Point(0, 0)
        Me.lblcache.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcache.Name = "lblcache"
        Me.lblcache.Size = New System.Drawing.Size(78, 89)
        Me.lblcache.TabIndex = 0
        '
        'pnloption
        '
        Me.pnloption.Controls.Add(Me.lblTotContacts)
        Me.pnloption.Controls.Add(Me.lblTotVal)
        Me.pnloption.Controls.Add(Me.lblRefresh)
        Me.pnloption.Controls.Add(Me.prgCache)
        Me.pnloption.Controls.Add(Me.lblFolder)
        Me.pnloption.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnloption.Location = New System.Drawing.Point(0, 419)
        Me.pnloption.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnloption.Name = "pnloption"
        Me.pnloption.Size = New System.Drawing.Size(664, 68)
        Me.pnloption.TabIndex = 1
        '
        'lblTotContacts
        '
        Me.lblTotContacts.Location = New System.Drawing.Point(12, 5)
        Me.lblTotContacts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotContacts.Name = "lblTotContacts"
        Me.lblTotContacts.Size = New System.Drawing.Size(123, 28)
        Me.lblTotContacts.TabIndex = 4
        Me.lblTotContacts.Text = "Total Contacts:"
        '
        'lblTotVal
        '
        Me.lblTotVal.AutoEllipsis = True
        Me.lblTotVal.Location = New System.Drawing.Point(138, 5)
        Me.lblTotVal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotVal.Name = "lblTotVal"
        Me.lblTotVal.Size = New System.Drawing.Size(238, 26)
        Me.lblTotVal.TabIndex = 3
        '
        'lblRefresh
        '
        Me.lblRefresh.AutoSize = True
        Me.lblRefresh.Location = New System.Drawing.Point(572, 32)
        Me.lblRefresh.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRefresh.Name = "lblRefresh"
        Me.lblRefresh.Size = New System.Drawing.Size(66, 20)
        Me.lblRefresh.TabIndex = 2
        Me.lblRefresh.TabStop = True
        Me.lblRefresh.Text = "Refresh"
        '
        'prgCache
        '
        Me.prgCache.Location = New System.Drawing.Point(9, 38)
        Me.prgCache.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.prgCache.Name = "prgCache"
        Me.prgCache.Size = New System.Drawing.Size(368, 15)
        Me.prgCache.TabIndex = 1
        Me.prgCache.Visible = False
        '
        'lblFolder
        '
        Me.lblFolder.Location = New System.Drawing.Point(4, 5)
        Me.lblFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(644, 28)
        Me.lblFolder.TabIndex = 0
        Me.lblFolder.Text = "Reading Contacts from Contacts..."
        Me.lblFolder.Visible = False
        '
        'TabSettings
        '
        Me.TabSettings.Controls.Add(Me.lblChange)
        Me.TabSettings.Controls.Add(Me.btnchange)
        Me.TabSettings.Controls.Add(Me.dgvTools)
        Me.TabSettings.Controls.Add(Me.chksmartmix)
        Me.TabSettings.Controls.Add(Me.lblsmartmix)
        Me.TabSettings.Controls.Add(Me.lbltoolbar)
        Me.TabSettings.Controls.Add(Me.lblsettings4)
        Me.TabSettings.Controls.Add(Me.chkIEMenu)
        Me.TabSettings.Controls.Add(Me.Label4)
        Me.TabSettings.Controls.Add(Me.lblsettings3)
        Me.TabSettings.Controls.Add(Me.lblwarning)
        Me.TabSettings.Controls.Add(Me.lblsettings2)
        Me.TabSettings.Controls.Add(Me.lblUpdaterSettings)
        Me.TabSettings.Location = New System.Drawing.Point(4, 29)
        Me.TabSettings.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabSettings.Name = "TabSettings"
        Me.TabSettings.Size = New System.Drawing.Size(664, 487)
        Me.TabSettings.TabIndex = 4
        Me.TabSettings.Text = "Settings"
        Me.TabSettings.UseVisualStyleBackColor = True
        '
        'lblChange
        '
        Me.lblChange.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChange.Location = New System.Drawing.Point(496, 141)
        Me.lblChange.Name = "lblChange"
        Me.lblChange.Size = New System.Drawing.Size(90, 32)
        Me.lblChange.TabIndex = 64
        Me.lblChange.Text = "Change"
        Me.lblChange.UseVisualStyleBackColor = True
        '
        'btnchange
        '
        Me.btnchange.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnchange.Image = My.Resources.Resources.arrow_1_
        Me.btnchange.Location = New System.Drawing.Point(468, 145)
        Me.btnchange.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnchange.Name = "btnchange"
        Me.btnchange.Size = New System.Drawing.Size(32, 29)
        Me.btnchange.TabIndex = 33
        '
        'dgvTools
        '
        Me.dgvTools.AllowUserToAddRows = False
        Me.dgvTools.AllowUserToDeleteRows = False
        Me.dgvTools.AllowUserToResizeColumns = False
        Me.dgvTools.AllowUserToResizeRows = False
        Me.dgvTools.BackgroundColor = System.Drawing.Color.White
        Me.dgvTools.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvTools.ColumnHeadersVisible = False
        Me.dgvTools.GridColor = System.Drawing.Color.White
        Me.dgvTools.Location = New System.Drawing.Point(36, 292)
        Me.dgvTools.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvTools.MultiSelect = False
        Me.dgvTools.Name = "dgvTools"
        Me.dgvTools.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvTools.RowHeadersVisible = False
        Me.dgvTools.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTools.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvTools.ShowCellErrors = False
        Me.dgvTools.ShowCellToolTips = False
        Me.dgvTools.ShowEditingIcon = False
        Me.dgvTools.ShowRowErrors = False
        Me.dgvTools.Size = New System.Drawing.Size(441, 144)
        Me.dgvTools.TabIndex = 32
        '
        'chksmartmix
        '
        Me.chksmartmix.AutoSize = True
        Me.chksmartmix.Location = New System.Drawing.Point(38, 206)
        Me.chksmartmix.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chksmartmix.Name = "chksmartmix"
        Me.chksmartmix.Size = New System.Drawing.Size(464, 24)
        Me.chksmartmix.TabIndex = 14
        Me.chksmartmix.Text = "Ask me before Smart Mix of Contacts in Duplicates checking."
        Me.chksmartmix.UseVisualStyleBackColor = True
        '
        'lblsmartmix
        '
        Me.lblsmartmix.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.lblsmartmix.Location = New System.Drawing.Point(34, 175)
        Me.lblsmartmix.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsmartmix.Name = "lblsmartmix"
        Me.lblsmartmix.Size = New System.Drawing.Size(343, 26)
        Me.lblsmartmix.TabIndex = 13
        Me.lblsmartmix.Text = "Smart Mix"
        '
        'lbltoolbar
        '
        Me.lbltoolbar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.lbltoolbar.Location = New System.Drawing.Point(33, 261)
        Me.lbltoolbar.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltoolbar.Name = "lbltoolbar"
        Me.lbltoolbar.Size = New System.Drawing.Size(423, 26)
        Me.lbltoolbar.TabIndex = 8
        Me.lbltoolbar.Text = "Customize ContactsClinic Toolbar in MS Outlook"
        '
        'lblsettings4
        '
        Me.lblsettings4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsettings4.Image = My.Resources.Resources.internet_30
        Me.lblsettings4.Location = New System.Drawing.Point(15, 425)
        Me.lblsettings4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsettings4.Name = "lblsettings4"
        Me.lblsettings4.Size = New System.Drawing.Size(58, 54)
        Me.lblsettings4.TabIndex = 7
        Me.lblsettings4.Visible = False
        '
        'chkIEMenu
        '
        Me.chkIEMenu.Location = New System.Drawing.Point(36, 452)
        Me.chkIEMenu.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkIEMenu.Name = "chkIEMenu"
        Me.chkIEMenu.Size = New System.Drawing.Size(546, 26)
        Me.chkIEMenu.TabIndex = 6
        Me.chkIEMenu.Text = "&Extract Email IDs from Internet Explorer Pages, using Mouse Right click."
        Me.chkIEMenu.UseVisualStyleBackColor = True
        Me.chkIEMenu.Visible = False
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(82, 441)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(343, 26)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Internet Explorer Plugin"
        Me.Label4.Visible = False
        '
        'lblsettings3
        '
        Me.lblsettings3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblsettings3.Location = New System.Drawing.Point(33, 100)
        Me.lblsettings3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsettings3.Name = "lblsettings3"
        Me.lblsettings3.Size = New System.Drawing.Size(576, 48)
        Me.lblsettings3.TabIndex = 3
        Me.lblsettings3.Text = "Changing the Field settings will cause problems in processing previous Contacts U" & _
    "pdate Emails."
        '
        'lblwarning
        '
        Me.lblwarning.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwarning.Location = New System.Drawing.Point(33, 69)
        Me.lblwarning.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblwarning.Name = "lblwarning"
        Me.lblwarning.Size = New System.Drawing.Size(500, 31)
        Me.lblwarning.TabIndex = 2
        Me.lblwarning.Text = "Warning :"
        '
        'lblsettings2
        '
        Me.lblsettings2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblsettings2.Location = New System.Drawing.Point(33, 39)
        Me.lblsettings2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsettings2.Name = "lblsettings2"
        Me.lblsettings2.Size = New System.Drawing.Size(576, 32)
        Me.lblsettings2.TabIndex = 1
        Me.lblsettings2.Text = "Customize Update Form Contacts Fields to your desired Field name/Language."
        '
        'lblUpdaterSettings
        '
        Me.lblUpdaterSettings.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblUpdaterSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.lblUpdaterSettings.Location = New System.Drawing.Point(33, 15)
        Me.lblUpdaterSettings.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUpdaterSettings.Name = "lblUpdaterSettings"
        Me.lblUpdaterSettings.Size = New System.Drawing.Size(343, 26)
        Me.lblUpdaterSettings.TabIndex = 0
        Me.lblUpdaterSettings.Text = "Updater Settings"
        '
        'pnlbottom
        '
        Me.pnlbottom.Controls.Add(Me.lblcancel)
        Me.pnlbottom.Controls.Add(Me.lblOk)
        Me.pnlbottom.Controls.Add(Me.btncancel)
        Me.pnlbottom.Controls.Add(Me.btnok)
        Me.pnlbottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlbottom.Location = New System.Drawing.Point(0, 520)
        Me.pnlbottom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlbottom.Name = "pnlbottom"
        Me.pnlbottom.Size = New System.Drawing.Size(672, 48)
        Me.pnlbottom.TabIndex = 1
        '
        'lblcancel
        '
        Me.lblcancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcancel.Location = New System.Drawing.Point(589, 9)
        Me.lblcancel.Name = "lblcancel"
        Me.lblcancel.Size = New System.Drawing.Size(71, 29)
        Me.lblcancel.TabIndex = 63
        Me.lblcancel.Text = "Cancel"
        Me.lblcancel.UseVisualStyleBackColor = True
        '
        'lblOk
        '
        Me.lblOk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOk.Location = New System.Drawing.Point(483, 9)
        Me.lblOk.Name = "lblOk"
        Me.lblOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOk.Size = New System.Drawing.Size(71, 29)
        Me.lblOk.TabIndex = 62
        Me.lblOk.Text = "Ok"
        Me.lblOk.UseVisualStyleBackColor = True
        '
        'btncancel
        '
        Me.btncancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btncancel.Image = My.Resources.Resources.arrow_1_
        Me.btncancel.Location = New System.Drawing.Point(558, 11)
        Me.btncancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(32, 29)
        Me.btncancel.TabIndex = 35
        '
        'btnok
        '
        Me.btnok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnok.Image = My.Resources.Resources.arrow_1_
        Me.btnok.Location = New System.Drawing.Point(453, 10)
        Me.btnok.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(32, 29)
        Me.btnok.TabIndex = 34
        '
        'Tmrcache
        '
        Me.Tmrcache.Interval = 50
        '
        'Emailid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 568)
        Me.Controls.Add(Me.pnlcenter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Emailid"
        Me.Text = "Options - ContactsClinic"
        Me.pnlcenter.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.Tabopt.ResumeLayout(False)
        Me.TabOwnEmails.ResumeLayout(False)
        Me.pnlbottomown.ResumeLayout(False)
        Me.pnlbottomown.PerformLayout()
        CType(Me.dgvEmailId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTopOwn.ResumeLayout(False)
        Me.pnlown1.ResumeLayout(False)
        Me.TabSwipeFilters.ResumeLayout(False)
        Me.pnlbottomswipe.ResumeLayout(False)
        Me.pnlbottomswipe.PerformLayout()
        CType(Me.dgvFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTopSwipe.ResumeLayout(False)
        Me.pnlswipe.ResumeLayout(False)
        Me.TabUndeliverable.ResumeLayout(False)
        Me.pnlbottomundeliverable.ResumeLayout(False)
        Me.TabWords.ResumeLayout(False)
        Me.TabUndeliverableMails.ResumeLayout(False)
        Me.TabUndeliverableMails.PerformLayout()
        CType(Me.dgvUndeliver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabMailWords.ResumeLayout(False)
        Me.TabMailWords.PerformLayout()
        CType(Me.dgvMailBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTopUndeliverable.ResumeLayout(False)
        Me.pnlundeliverable.ResumeLayout(False)
        Me.TabContactsCache.ResumeLayout(False)
        Me.pnlbottomCache.ResumeLayout(False)
        CType(Me.dgvcache, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTopCache.ResumeLayout(False)
        Me.pnlcache.ResumeLayout(False)
        Me.pnloption.ResumeLayout(False)
        Me.pnloption.PerformLayout()
        Me.TabSettings.ResumeLayout(False)
        Me.TabSettings.PerformLayout()
        CType(Me.dgvTools, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlbottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
