<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Import
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Import))
        Me.pnltop = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblurl = New System.Windows.Forms.Label()
        Me.lblfolder = New System.Windows.Forms.Label()
        Me.lblProcessCaption = New System.Windows.Forms.Label()
        Me.pnlMailId = New System.Windows.Forms.Panel()
        Me.lblCancel = New System.Windows.Forms.Button()
        Me.lblNext = New System.Windows.Forms.Button()
        Me.lblBack = New System.Windows.Forms.Button()
        Me.pnlStore = New System.Windows.Forms.Panel()
        Me.lblProcess = New System.Windows.Forms.Label()
        Me.prgProcess = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnPick = New System.Windows.Forms.Button()
        Me.txtConfolder = New System.Windows.Forms.TextBox()
        Me.lblmass3 = New System.Windows.Forms.Label()
        Me.lblcompleted = New System.Windows.Forms.Label()
        Me.dgvEmailid = New System.Windows.Forms.DataGridView()
        Me.btndeselectall = New System.Windows.Forms.Label()
        Me.btnselectall = New System.Windows.Forms.Label()
        Me.lblhelp1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Label()
        Me.lbldesel = New System.Windows.Forms.Label()
        Me.lblsel = New System.Windows.Forms.Label()
        Me.prgBar = New System.Windows.Forms.ProgressBar()
        Me.lblselected = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pnlnodetail = New System.Windows.Forms.Panel()
        Me.lblNoItem = New System.Windows.Forms.Label()
        Me.pnlTrial = New System.Windows.Forms.Panel()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblPurchase = New System.Windows.Forms.Label()
        Me.lbltrlMsg = New System.Windows.Forms.Label()
        Me.pnlshow = New System.Windows.Forms.Panel()
        Me.lblCancel1 = New System.Windows.Forms.Button()
        Me.lblNext1 = New System.Windows.Forms.Button()
        Me.btnCancel1 = New System.Windows.Forms.Label()
        Me.btnNext1 = New System.Windows.Forms.Label()
        Me.pnlgetfile = New System.Windows.Forms.Panel()
        Me.ChkSkipKnown = New System.Windows.Forms.CheckBox()
        Me.chkSwipe = New System.Windows.Forms.CheckBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblmass5 = New System.Windows.Forms.Label()
        Me.lblImage = New System.Windows.Forms.Label()
        Me.pnltop.SuspendLayout()
        Me.pnlMailId.SuspendLayout()
        Me.pnlStore.SuspendLayout()
        CType(Me.dgvEmailid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlnodetail.SuspendLayout()
        Me.pnlTrial.SuspendLayout()
        Me.pnlshow.SuspendLayout()
        Me.pnlgetfile.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnltop
        '
        Me.pnltop.BackColor = System.Drawing.Color.White
        Me.pnltop.Controls.Add(Me.Label1)
        Me.pnltop.Controls.Add(Me.lblurl)
        Me.pnltop.Controls.Add(Me.lblfolder)
        Me.pnltop.Controls.Add(Me.lblProcessCaption)
        Me.pnltop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnltop.Location = New System.Drawing.Point(0, 0)
        Me.pnltop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnltop.Name = "pnltop"
        Me.pnltop.Size = New System.Drawing.Size(753, 79)
        Me.pnltop.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Image = My.Resources.Resources.import1
        Me.Label1.Location = New System.Drawing.Point(616, 20)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 52)
        Me.Label1.TabIndex = 3
        '
        'lblurl
        '
        Me.lblurl.AutoEllipsis = True
        Me.lblurl.Location = New System.Drawing.Point(18, 43)
        Me.lblurl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblurl.Name = "lblurl"
        Me.lblurl.Size = New System.Drawing.Size(422, 29)
        Me.lblurl.TabIndex = 2
        Me.lblurl.Text = "Import Mass Email IDs from Text or Html Files"
        '
        'lblfolder
        '
        Me.lblfolder.Location = New System.Drawing.Point(176, 14)
        Me.lblfolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblfolder.Name = "lblfolder"
        Me.lblfolder.Size = New System.Drawing.Size(148, 29)
        Me.lblfolder.TabIndex = 1
        '
        'lblProcessCaption
        '
        Me.lblProcessCaption.Location = New System.Drawing.Point(18, 14)
        Me.lblProcessCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProcessCaption.Name = "lblProcessCaption"
        Me.lblProcessCaption.Size = New System.Drawing.Size(148, 29)
        Me.lblProcessCaption.TabIndex = 0
        Me.lblProcessCaption.Text = "Mass Import"
        '
        'pnlMailId
        '
        Me.pnlMailId.Controls.Add(Me.pnlTrial)
        Me.pnlMailId.Controls.Add(Me.lblCancel)
        Me.pnlMailId.Controls.Add(Me.lblNext)
        Me.pnlMailId.Controls.Add(Me.lblBack)
        Me.pnlMailId.Controls.Add(Me.pnlStore)
        Me.pnlMailId.Controls.Add(Me.dgvEmailid)
        Me.pnlMailId.Controls.Add(Me.btndeselectall)
        Me.pnlMailId.Controls.Add(Me.btnselectall)
        Me.pnlMailId.Controls.Add(Me.lblhelp1)
        Me.pnlMailId.Controls.Add(Me.btnCancel)
        Me.pnlMailId.Controls.Add(Me.btnNext)
        Me.pnlMailId.Controls.Add(Me.btnBack)
        Me.pnlMailId.Controls.Add(Me.lbldesel)
        Me.pnlMailId.Controls.Add(Me.lblsel)
        Me.pnlMailId.Controls.Add(Me.prgBar)
        Me.pnlMailId.Controls.Add(Me.lblselected)
        Me.pnlMailId.Controls.Add(Me.Label5)
        Me.pnlMailId.Controls.Add(Me.lblTotal)
        Me.pnlMailId.Controls.Add(Me.Label7)
        Me.pnlMailId.Controls.Add(Me.Label8)
        Me.pnlMailId.Controls.Add(Me.pnlnodetail)
        Me.pnlMailId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMailId.Location = New System.Drawing.Point(0, 0)
        Me.pnlMailId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlMailId.Name = "pnlMailId"
        Me.pnlMailId.Size = New System.Drawing.Size(753, 619)
        Me.pnlMailId.TabIndex = 17
        '
        'lblCancel
        '
        Me.lblCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(653, 572)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCancel.Size = New System.Drawing.Size(80, 29)
        Me.lblCancel.TabIndex = 57
        Me.lblCancel.Text = "Cancel"
        Me.lblCancel.UseVisualStyleBackColor = True
        '
        'lblNext
        '
        Me.lblNext.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext.Location = New System.Drawing.Point(530, 572)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNext.Size = New System.Drawing.Size(80, 29)
        Me.lblNext.TabIndex = 56
        Me.lblNext.Text = "Next"
        Me.lblNext.UseVisualStyleBackColor = True
        '
        'lblBack
        '
        Me.lblBack.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBack.Location = New System.Drawing.Point(406, 572)
        Me.lblBack.Name = "lblBack"
        Me.lblBack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBack.Size = New System.Drawing.Size(80, 29)
        Me.lblBack.TabIndex = 55
        Me.lblBack.Text = "Back"
        Me.lblBack.UseVisualStyleBackColor = True
        '
        'pnlStore
        '
        Me.pnlStore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlStore.Controls.Add(Me.lblProcess)
        Me.pnlStore.Controls.Add(Me.prgProcess)
        Me.pnlStore.Controls.Add(Me.lblStatus)
        Me.pnlStore.Controls.Add(Me.btnPick)
        Me.pnlStore.Controls.Add(Me.txtConfolder)
        Me.pnlStore.Controls.Add(Me.lblmass3)
        Me.pnlStore.Controls.Add(Me.lblcompleted)
        Me.pnlStore.Location = New System.Drawing.Point(4, 379)
        Me.pnlStore.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlStore.Name = "pnlStore"
        Me.pnlStore.Size = New System.Drawing.Size(744, 147)
        Me.pnlStore.TabIndex = 18
        '
        'lblProcess
        '
        Me.lblProcess.AutoEllipsis = True
        Me.lblProcess.Location = New System.Drawing.Point(153, 114)
        Me.lblProcess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProcess.Name = "lblProcess"
        Me.lblProcess.Size = New System.Drawing.Size(474, 29)
        Me.lblProcess.TabIndex = 18
        Me.lblProcess.Visible = False
        '
        'prgProcess
        '
        Me.prgProcess.Location = New System.Drawing.Point(153, 95)
        Me.prgProcess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.prgProcess.Name = "prgProcess"
        Me.prgProcess.Size = New System.Drawing.Size(570, 14)
        Me.prgProcess.TabIndex = 16
        '
        'lblStatus
        '
        Me.lblStatus.AutoEllipsis = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 89)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(148, 29)
        Me.lblStatus.TabIndex = 13
        Me.lblStatus.Text = "Process Status :"
        '
        'btnPick
        '
        Me.btnPick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPick.Location = New System.Drawing.Point(616, 49)
        Me.btnPick.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnPick.Name = "btnPick"
        Me.btnPick.Size = New System.Drawing.Size(107, 29)
        Me.btnPick.TabIndex = 12
        Me.btnPick.Text = "Browse..."
        Me.btnPick.UseVisualStyleBackColor = True
        '
        'txtConfolder
        '
        Me.txtConfolder.Location = New System.Drawing.Point(87, 49)
        Me.txtConfolder.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtConfolder.Name = "txtConfolder"
        Me.txtConfolder.Size = New System.Drawing.Size(517, 26)
        Me.txtConfolder.TabIndex = 11
        '
        'lblmass3
        '
        Me.lblmass3.AutoEllipsis = True
        Me.lblmass3.Location = New System.Drawing.Point(12, 14)
        Me.lblmass3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblmass3.Name = "lblmass3"
        Me.lblmass3.Size = New System.Drawing.Size(510, 29)
        Me.lblmass3.TabIndex = 10
        Me.lblmass3.Text = "Choose the Contact Folder to save the above Email Addresses"
        '
        'lblcompleted
        '
        Me.lblcompleted.AutoEllipsis = True
        Me.lblcompleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblcompleted.Location = New System.Drawing.Point(148, 88)
        Me.lblcompleted.Margin = New System.Windows.Forms.Padding(0)
        Me.lblcompleted.Name = "lblcompleted"
        Me.lblcompleted.Padding = New System.Windows.Forms.Padding(9, 0, 0, 0)
        Me.lblcompleted.Size = New System.Drawing.Size(579, 55)
        Me.lblcompleted.TabIndex = 17
        Me.lblcompleted.Text = "Process Completed !"
        Me.lblcompleted.Visible = False
        '
        'dgvEmailid
        '
        Me.dgvEmailid.AllowUserToAddRows = False
        Me.dgvEmailid.AllowUserToDeleteRows = False
        Me.dgvEmailid.AllowUserToResizeColumns = False
        Me.dgvEmailid.AllowUserToResizeRows = False
        Me.dgvEmailid.BackgroundColor = System.Drawing.Color.White
        Me.dgvEmailid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvEmailid.GridColor = System.Drawing.Color.White
        Me.dgvEmailid.Location = New System.Drawing.Point(22, 99)
        Me.dgvEmailid.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvEmailid.Name = "dgvEmailid"
        Me.dgvEmailid.RowHeadersVisible = False
        Me.dgvEmailid.Size = New System.Drawing.Size(357, 214)
        Me.dgvEmailid.TabIndex = 10
        '
        'btndeselectall
        '
        Me.btndeselectall.AutoEllipsis = True
        Me.btndeselectall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btndeselectall.Image = My.Resources.Resources.arrow_1_
        Me.btndeselectall.Location = New System.Drawing.Point(159, 345)
        Me.btndeselectall.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btndeselectall.Name = "btndeselectall"
        Me.btndeselectall.Size = New System.Drawing.Size(30, 29)
        Me.btndeselectall.TabIndex = 52
        Me.btndeselectall.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnselectall
        '
        Me.btnselectall.AutoEllipsis = True
        Me.btnselectall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnselectall.Image = My.Resources.Resources.arrow_1_
        Me.btnselectall.Location = New System.Drawing.Point(22, 345)
        Me.btnselectall.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnselectall.Name = "btnselectall"
        Me.btnselectall.Size = New System.Drawing.Size(30, 29)
        Me.btnselectall.TabIndex = 51
        Me.btnselectall.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblhelp1
        '
        Me.lblhelp1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblhelp1.Image = My.Resources.Resources.help1
        Me.lblhelp1.Location = New System.Drawing.Point(22, 574)
        Me.lblhelp1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhelp1.Name = "lblhelp1"
        Me.lblhelp1.Size = New System.Drawing.Size(40, 29)
        Me.lblhelp1.TabIndex = 48
        '
        'btnCancel
        '
        Me.btnCancel.AutoEllipsis = True
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.Image = My.Resources.Resources.arrow_1_
        Me.btnCancel.Location = New System.Drawing.Point(627, 574)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(30, 29)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnNext
        '
        Me.btnNext.AutoEllipsis = True
        Me.btnNext.Image = My.Resources.Resources.arrow_1_
        Me.btnNext.Location = New System.Drawing.Point(503, 574)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 29)
        Me.btnNext.TabIndex = 23
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnBack
        '
        Me.btnBack.AutoEllipsis = True
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBack.Image = My.Resources.Resources.back_arrow
        Me.btnBack.Location = New System.Drawing.Point(379, 574)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(30, 29)
        Me.btnBack.TabIndex = 22
        Me.btnBack.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbldesel
        '
        Me.lbldesel.AutoEllipsis = True
        Me.lbldesel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbldesel.Location = New System.Drawing.Point(194, 349)
        Me.lbldesel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldesel.Name = "lbldesel"
        Me.lbldesel.Size = New System.Drawing.Size(130, 29)
        Me.lbldesel.TabIndex = 17
        Me.lbldesel.Text = "DeSelect All"
        '
        'lblsel
        '
        Me.lblsel.AutoEllipsis = True
        Me.lblsel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblsel.Location = New System.Drawing.Point(53, 349)
        Me.lblsel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsel.Name = "lblsel"
        Me.lblsel.Size = New System.Drawing.Size(98, 29)
        Me.lblsel.TabIndex = 16
        Me.lblsel.Text = "Select All"
        '
        'prgBar
        '
        Me.prgBar.Location = New System.Drawing.Point(27, 321)
        Me.prgBar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.prgBar.Name = "prgBar"
        Me.prgBar.Size = New System.Drawing.Size(351, 14)
        Me.prgBar.TabIndex = 15
        '
        'lblselected
        '
        Me.lblselected.AutoEllipsis = True
        Me.lblselected.Location = New System.Drawing.Point(541, 152)
        Me.lblselected.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblselected.Name = "lblselected"
        Me.lblselected.Size = New System.Drawing.Size(130, 29)
        Me.lblselected.TabIndex = 14
        Me.lblselected.Text = "0"
        Me.lblselected.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.Location = New System.Drawing.Point(402, 152)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(130, 29)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Items Selected :"
        '
        'lblTotal
        '
        Me.lblTotal.AutoEllipsis = True
        Me.lblTotal.Location = New System.Drawing.Point(541, 102)
        Me.lblTotal.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(130, 29)
        Me.lblTotal.TabIndex = 12
        Me.lblTotal.Text = "0"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.AutoEllipsis = True
        Me.Label7.Location = New System.Drawing.Point(402, 102)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 29)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Total Items       :"
        '
        'Label8
        '
        Me.Label8.AutoEllipsis = True
        Me.Label8.Location = New System.Drawing.Point(14, 14)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(422, 29)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "List of Email addresses extracted from the file : "
        Me.Label8.Visible = False
        '
        'pnlnodetail
        '
        Me.pnlnodetail.BackColor = System.Drawing.Color.White
        Me.pnlnodetail.Controls.Add(Me.lblNoItem)
        Me.pnlnodetail.Location = New System.Drawing.Point(33, 108)
        Me.pnlnodetail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlnodetail.Name = "pnlnodetail"
        Me.pnlnodetail.Size = New System.Drawing.Size(338, 42)
        Me.pnlnodetail.TabIndex = 49
        Me.pnlnodetail.Visible = False
        '
        'lblNoItem
        '
        Me.lblNoItem.BackColor = System.Drawing.Color.White
        Me.lblNoItem.Location = New System.Drawing.Point(8, 8)
        Me.lblNoItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNoItem.Name = "lblNoItem"
        Me.lblNoItem.Size = New System.Drawing.Size(323, 26)
        Me.lblNoItem.TabIndex = 0
        '
        'pnlTrial
        '
        Me.pnlTrial.BackColor = System.Drawing.Color.DarkGray
        Me.pnlTrial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTrial.Controls.Add(Me.lblClose)
        Me.pnlTrial.Controls.Add(Me.lblPurchase)
        Me.pnlTrial.Controls.Add(Me.lbltrlMsg)
        Me.pnlTrial.Location = New System.Drawing.Point(93, 198)
        Me.pnlTrial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTrial.Name = "pnlTrial"
        Me.pnlTrial.Size = New System.Drawing.Size(578, 83)
        Me.pnlTrial.TabIndex = 50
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
        Me.lbltrlMsg.Location = New System.Drawing.Point(30, 18)
        Me.lbltrlMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltrlMsg.Name = "lbltrlMsg"
        Me.lbltrlMsg.Size = New System.Drawing.Size(532, 35)
        Me.lbltrlMsg.TabIndex = 0
        Me.lbltrlMsg.Text = "Only <> Emails can be added to the Outlook Contacts during Trial version"
        '
        'pnlshow
        '
        Me.pnlshow.Controls.Add(Me.lblCancel1)
        Me.pnlshow.Controls.Add(Me.lblNext1)
        Me.pnlshow.Controls.Add(Me.btnCancel1)
        Me.pnlshow.Controls.Add(Me.btnNext1)
        Me.pnlshow.Controls.Add(Me.pnlgetfile)
        Me.pnlshow.Controls.Add(Me.Label2)
        Me.pnlshow.Controls.Add(Me.lblmass5)
        Me.pnlshow.Controls.Add(Me.lblImage)
        Me.pnlshow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlshow.Location = New System.Drawing.Point(0, 0)
        Me.pnlshow.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlshow.Name = "pnlshow"
        Me.pnlshow.Size = New System.Drawing.Size(753, 619)
        Me.pnlshow.TabIndex = 18
        '
        'lblCancel1
        '
        Me.lblCancel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel1.Location = New System.Drawing.Point(653, 558)
        Me.lblCancel1.Name = "lblCancel1"
        Me.lblCancel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCancel1.Size = New System.Drawing.Size(72, 29)
        Me.lblCancel1.TabIndex = 56
        Me.lblCancel1.Text = "Cancel"
        Me.lblCancel1.UseVisualStyleBackColor = True
        '
        'lblNext1
        '
        Me.lblNext1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext1.Location = New System.Drawing.Point(529, 558)
        Me.lblNext1.Name = "lblNext1"
        Me.lblNext1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNext1.Size = New System.Drawing.Size(72, 29)
        Me.lblNext1.TabIndex = 55
        Me.lblNext1.Text = "Next"
        Me.lblNext1.UseVisualStyleBackColor = True
        '
        'btnCancel1
        '
        Me.btnCancel1.AutoEllipsis = True
        Me.btnCancel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel1.Image = My.Resources.Resources.arrow_1_
        Me.btnCancel1.Location = New System.Drawing.Point(627, 558)
        Me.btnCancel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnCancel1.Name = "btnCancel1"
        Me.btnCancel1.Size = New System.Drawing.Size(30, 29)
        Me.btnCancel1.TabIndex = 28
        Me.btnCancel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnNext1
        '
        Me.btnNext1.AutoEllipsis = True
        Me.btnNext1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNext1.Image = My.Resources.Resources.arrow_1_
        Me.btnNext1.Location = New System.Drawing.Point(503, 558)
        Me.btnNext1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnNext1.Name = "btnNext1"
        Me.btnNext1.Size = New System.Drawing.Size(30, 29)
        Me.btnNext1.TabIndex = 27
        Me.btnNext1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlgetfile
        '
        Me.pnlgetfile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlgetfile.Controls.Add(Me.ChkSkipKnown)
        Me.pnlgetfile.Controls.Add(Me.chkSwipe)
        Me.pnlgetfile.Controls.Add(Me.btnBrowse)
        Me.pnlgetfile.Controls.Add(Me.txtFile)
        Me.pnlgetfile.Controls.Add(Me.Label4)
        Me.pnlgetfile.Location = New System.Drawing.Point(4, 361)
        Me.pnlgetfile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlgetfile.Name = "pnlgetfile"
        Me.pnlgetfile.Size = New System.Drawing.Size(744, 163)
        Me.pnlgetfile.TabIndex = 5
        '
        'ChkSkipKnown
        '
        Me.ChkSkipKnown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ChkSkipKnown.Location = New System.Drawing.Point(351, 94)
        Me.ChkSkipKnown.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ChkSkipKnown.Name = "ChkSkipKnown"
        Me.ChkSkipKnown.Size = New System.Drawing.Size(244, 38)
        Me.ChkSkipKnown.TabIndex = 46
        Me.ChkSkipKnown.Text = "Skip existing Contacts"
        Me.ChkSkipKnown.UseVisualStyleBackColor = True
        '
        'chkSwipe
        '
        Me.chkSwipe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSwipe.Location = New System.Drawing.Point(125, 94)
        Me.chkSwipe.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkSwipe.Name = "chkSwipe"
        Me.chkSwipe.Size = New System.Drawing.Size(194, 38)
        Me.chkSwipe.TabIndex = 45
        Me.chkSwipe.Text = "Apply Swipe Filter"
        Me.chkSwipe.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBrowse.Location = New System.Drawing.Point(603, 52)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(84, 29)
        Me.btnBrowse.TabIndex = 44
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(126, 54)
        Me.txtFile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(468, 26)
        Me.txtFile.TabIndex = 43
        '
        'Label4
        '
        Me.Label4.AutoEllipsis = True
        Me.Label4.Location = New System.Drawing.Point(10, 11)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(567, 29)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "This Wizard allows you to Import Mass Email Addresses from Text/HTML files."
        '
        'Label2
        '
        Me.Label2.AutoEllipsis = True
        Me.Label2.Location = New System.Drawing.Point(140, 220)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(567, 29)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Note : Email IDs from Database files (Access,Excel) cannot be Imported."
        '
        'lblmass5
        '
        Me.lblmass5.AutoEllipsis = True
        Me.lblmass5.Location = New System.Drawing.Point(140, 191)
        Me.lblmass5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblmass5.Name = "lblmass5"
        Me.lblmass5.Size = New System.Drawing.Size(567, 29)
        Me.lblmass5.TabIndex = 3
        Me.lblmass5.Text = "This Wizard allows you to Import Mass Email Addresses from Text/HTML files."
        '
        'lblImage
        '
        Me.lblImage.Image = My.Resources.Resources.import2
        Me.lblImage.Location = New System.Drawing.Point(37, 159)
        Me.lblImage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Size = New System.Drawing.Size(111, 122)
        Me.lblImage.TabIndex = 0
        '
        'Import
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 619)
        Me.Controls.Add(Me.pnltop)
        Me.Controls.Add(Me.pnlMailId)
        Me.Controls.Add(Me.pnlshow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Import"
        Me.Text = "Mass Import - ContactsClinic "
        Me.pnltop.ResumeLayout(False)
        Me.pnlMailId.ResumeLayout(False)
        Me.pnlStore.ResumeLayout(False)
        Me.pnlStore.PerformLayout()
        CType(Me.dgvEmailid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlnodetail.ResumeLayout(False)
        Me.pnlTrial.ResumeLayout(False)
        Me.pnlshow.ResumeLayout(False)
        Me.pnlgetfile.ResumeLayout(False)
        Me.pnlgetfile.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnltop As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblurl As Label
    Friend WithEvents lblfolder As Label
    Friend WithEvents lblProcessCaption As Label
    Friend WithEvents pnlMailId As Panel
    Friend WithEvents lblhelp1 As Label
    Friend WithEvents btnCancel As Label
    Friend WithEvents btnNext As Label
    Friend WithEvents btnBack As Label
    Friend WithEvents pnlStore As Panel
    Friend WithEvents prgProcess As ProgressBar
    Friend WithEvents lblStatus As Label
    Friend WithEvents btnPick As Button
    Friend WithEvents txtConfolder As TextBox
    Friend WithEvents lblmass3 As Label
    Friend WithEvents lblcompleted As Label
    Friend WithEvents lbldesel As Label
    Friend WithEvents lblsel As Label
    Friend WithEvents prgBar As ProgressBar
    Friend WithEvents lblselected As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lblTotal As Label
    Friend WithEvents Label7 As Label
    Public WithEvents dgvEmailid As DataGridView
    Friend WithEvents Label8 As Label
    Friend WithEvents pnlnodetail As Panel
    Friend WithEvents lblNoItem As Label
    Friend WithEvents pnlshow As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents lblmass5 As Label
    Friend WithEvents lblImage As Label
    Friend WithEvents pnlgetfile As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents btnCancel1 As Label
    Friend WithEvents btnNext1 As Label
    Friend WithEvents ChkSkipKnown As CheckBox
    Friend WithEvents chkSwipe As CheckBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents txtFile As TextBox
    Friend WithEvents pnlTrial As Panel
    Friend WithEvents lblClose As Label
    Friend WithEvents lblPurchase As Label
    Friend WithEvents lbltrlMsg As Label
    Friend WithEvents lblProcess As Label
    Friend WithEvents btnselectall As Label
    Friend WithEvents btndeselectall As Label
    Friend WithEvents lblNext1 As Button
    Friend WithEvents lblCancel1 As Button
    Friend WithEvents lblBack As Button
    Friend WithEvents lblNext As Button
    Friend WithEvents lblCancel As Button
End Class
