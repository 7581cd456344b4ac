<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InvalidMails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InvalidMails))
        Me.pnltop = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblurl = New System.Windows.Forms.Label()
        Me.lblProcessCaption = New System.Windows.Forms.Label()
        Me.pnlinvalid = New System.Windows.Forms.Panel()
        Me.btnBack = New System.Windows.Forms.Label()
        Me.btnRemove = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Label()
        Me.lblRemove = New System.Windows.Forms.Button()
        Me.lblExit = New System.Windows.Forms.Button()
        Me.lblback = New System.Windows.Forms.Button()
        Me.lblSelDeselAll = New System.Windows.Forms.Button()
        Me.pnlNoFound = New System.Windows.Forms.Panel()
        Me.lblNofound = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgvContacts = New System.Windows.Forms.DataGridView()
        Me.pnlcenter = New System.Windows.Forms.Panel()
        Me.pnlfolder = New System.Windows.Forms.Panel()
        Me.btnNext = New System.Windows.Forms.Label()
        Me.lblNext = New System.Windows.Forms.Button()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.PrgProcess = New System.Windows.Forms.ProgressBar()
        Me.trvConFolders = New System.Windows.Forms.TreeView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnltop.SuspendLayout()
        Me.pnlinvalid.SuspendLayout()
        Me.pnlNoFound.SuspendLayout()
        CType(Me.dgvContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlcenter.SuspendLayout()
        Me.pnlfolder.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnltop
        '
        Me.pnltop.BackColor = System.Drawing.Color.White
        Me.pnltop.Controls.Add(Me.Label2)
        Me.pnltop.Controls.Add(Me.Label1)
        Me.pnltop.Controls.Add(Me.lblurl)
        Me.pnltop.Controls.Add(Me.lblProcessCaption)
        Me.pnltop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnltop.Location = New System.Drawing.Point(0, 0)
        Me.pnltop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnltop.Name = "pnltop"
        Me.pnltop.Size = New System.Drawing.Size(666, 79)
        Me.pnltop.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.Image = My.Resources.Resources.backup
        Me.Label2.Location = New System.Drawing.Point(602, 21)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 49)
        Me.Label2.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Image = My.Resources.Resources.img2
        Me.Label1.Location = New System.Drawing.Point(832, 14)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 52)
        Me.Label1.TabIndex = 3
        '
        'lblurl
        '
        Me.lblurl.AutoEllipsis = True
        Me.lblurl.Location = New System.Drawing.Point(18, 41)
        Me.lblurl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblurl.Name = "lblurl"
        Me.lblurl.Size = New System.Drawing.Size(454, 29)
        Me.lblurl.TabIndex = 2
        Me.lblurl.Text = "Search the Invalid Emails in the selected Contact folders."
        '
        'lblProcessCaption
        '
        Me.lblProcessCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblProcessCaption.Location = New System.Drawing.Point(18, 14)
        Me.lblProcessCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProcessCaption.Name = "lblProcessCaption"
        Me.lblProcessCaption.Size = New System.Drawing.Size(269, 29)
        Me.lblProcessCaption.TabIndex = 0
        Me.lblProcessCaption.Text = "Search Invalid Emails"
        '
        'pnlinvalid
        '
        Me.pnlinvalid.Controls.Add(Me.btnBack)
        Me.pnlinvalid.Controls.Add(Me.btnRemove)
        Me.pnlinvalid.Controls.Add(Me.btnExit)
        Me.pnlinvalid.Controls.Add(Me.lblRemove)
        Me.pnlinvalid.Controls.Add(Me.lblExit)
        Me.pnlinvalid.Controls.Add(Me.lblback)
        Me.pnlinvalid.Controls.Add(Me.lblSelDeselAll)
        Me.pnlinvalid.Controls.Add(Me.pnlNoFound)
        Me.pnlinvalid.Controls.Add(Me.Label5)
        Me.pnlinvalid.Controls.Add(Me.dgvContacts)
        Me.pnlinvalid.Location = New System.Drawing.Point(0, 0)
        Me.pnlinvalid.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlinvalid.Name = "pnlinvalid"
        Me.pnlinvalid.Size = New System.Drawing.Size(666, 519)
        Me.pnlinvalid.TabIndex = 5
        '
        'btnBack
        '
        Me.btnBack.AutoEllipsis = True
        Me.btnBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBack.Image = My.Resources.Resources.back_arrow
        Me.btnBack.Location = New System.Drawing.Point(414, 396)
        Me.btnBack.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(30, 29)
        Me.btnBack.TabIndex = 65
        Me.btnBack.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnRemove
        '
        Me.btnRemove.AutoEllipsis = True
        Me.btnRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRemove.Image = My.Resources.Resources.arrow_1_
        Me.btnRemove.Location = New System.Drawing.Point(292, 396)
        Me.btnRemove.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(30, 29)
        Me.btnRemove.TabIndex = 64
        Me.btnRemove.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnExit
        '
        Me.btnExit.AutoEllipsis = True
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExit.Image = My.Resources.Resources.arrow_1_
        Me.btnExit.Location = New System.Drawing.Point(534, 396)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(30, 29)
        Me.btnExit.TabIndex = 63
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblRemove
        '
        Me.lblRemove.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemove.Location = New System.Drawing.Point(323, 395)
        Me.lblRemove.Name = "lblRemove"
        Me.lblRemove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRemove.Size = New System.Drawing.Size(84, 29)
        Me.lblRemove.TabIndex = 62
        Me.lblRemove.Text = "Remove"
        Me.lblRemove.UseVisualStyleBackColor = True
        '
        'lblExit
        '
        Me.lblExit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExit.Location = New System.Drawing.Point(564, 395)
        Me.lblExit.Name = "lblExit"
        Me.lblExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExit.Size = New System.Drawing.Size(84, 29)
        Me.lblExit.TabIndex = 61
        Me.lblExit.Text = "Exit"
        Me.lblExit.UseVisualStyleBackColor = True
        '
        'lblback
        '
        Me.lblback.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblback.Location = New System.Drawing.Point(443, 395)
        Me.lblback.Name = "lblback"
        Me.lblback.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblback.Size = New System.Drawing.Size(84, 29)
        Me.lblback.TabIndex = 60
        Me.lblback.Text = "Back"
        Me.lblback.UseVisualStyleBackColor = True
        '
        'lblSelDeselAll
        '
        Me.lblSelDeselAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelDeselAll.Location = New System.Drawing.Point(22, 394)
        Me.lblSelDeselAll.Name = "lblSelDeselAll"
        Me.lblSelDeselAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelDeselAll.Size = New System.Drawing.Size(177, 29)
        Me.lblSelDeselAll.TabIndex = 59
        Me.lblSelDeselAll.Text = "Select / Deselect All"
        Me.lblSelDeselAll.UseVisualStyleBackColor = True
        '
        'pnlNoFound
        '
        Me.pnlNoFound.BackColor = System.Drawing.Color.White
        Me.pnlNoFound.Controls.Add(Me.lblNofound)
        Me.pnlNoFound.Location = New System.Drawing.Point(30, 51)
        Me.pnlNoFound.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlNoFound.Name = "pnlNoFound"
        Me.pnlNoFound.Size = New System.Drawing.Size(550, 61)
        Me.pnlNoFound.TabIndex = 49
        Me.pnlNoFound.Visible = False
        '
        'lblNofound
        '
        Me.lblNofound.AutoEllipsis = True
        Me.lblNofound.Location = New System.Drawing.Point(18, 14)
        Me.lblNofound.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNofound.Name = "lblNofound"
        Me.lblNofound.Size = New System.Drawing.Size(454, 29)
        Me.lblNofound.TabIndex = 49
        Me.lblNofound.Text = "There are no items to show in this view."
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.Location = New System.Drawing.Point(18, 14)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(454, 29)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "List of Invalid Emails :"
        '
        'dgvContacts
        '
        Me.dgvContacts.AllowUserToAddRows = False
        Me.dgvContacts.AllowUserToDeleteRows = False
        Me.dgvContacts.AllowUserToResizeColumns = False
        Me.dgvContacts.AllowUserToResizeRows = False
        Me.dgvContacts.BackgroundColor = System.Drawing.Color.White
        Me.dgvContacts.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvContacts.GridColor = System.Drawing.Color.White
        Me.dgvContacts.Location = New System.Drawing.Point(22, 49)
        Me.dgvContacts.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvContacts.Name = "dgvContacts"
        Me.dgvContacts.RowHeadersVisible = False
        Me.dgvContacts.Size = New System.Drawing.Size(626, 326)
        Me.dgvContacts.TabIndex = 43
        '
        'pnlcenter
        '
        Me.pnlcenter.Controls.Add(Me.pnlfolder)
        Me.pnlcenter.Controls.Add(Me.pnlinvalid)
        Me.pnlcenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlcenter.Location = New System.Drawing.Point(0, 79)
        Me.pnlcenter.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlcenter.Name = "pnlcenter"
        Me.pnlcenter.Size = New System.Drawing.Size(666, 440)
        Me.pnlcenter.TabIndex = 7
        '
        'pnlfolder
        '
        Me.pnlfolder.Controls.Add(Me.btnNext)
        Me.pnlfolder.Controls.Add(Me.lblNext)
        Me.pnlfolder.Controls.Add(Me.lblFolder)
        Me.pnlfolder.Controls.Add(Me.PrgProcess)
        Me.pnlfolder.Controls.Add(Me.trvConFolders)
        Me.pnlfolder.Controls.Add(Me.Label4)
        Me.pnlfolder.Controls.Add(Me.Label3)
        Me.pnlfolder.Location = New System.Drawing.Point(0, 9)
        Me.pnlfolder.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlfolder.Name = "pnlfolder"
        Me.pnlfolder.Size = New System.Drawing.Size(678, 431)
        Me.pnlfolder.TabIndex = 51
        '
        'btnNext
        '
        Me.btnNext.AutoEllipsis = True
        Me.btnNext.Image = My.Resources.Resources.arrow_1_
        Me.btnNext.Location = New System.Drawing.Point(536, 392)
        Me.btnNext.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(30, 29)
        Me.btnNext.TabIndex = 59
        Me.btnNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNext
        '
        Me.lblNext.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext.Location = New System.Drawing.Point(567, 392)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNext.Size = New System.Drawing.Size(62, 29)
        Me.lblNext.TabIndex = 58
        Me.lblNext.Text = "Next"
        Me.lblNext.UseVisualStyleBackColor = True
        '
        'lblFolder
        '
        Me.lblFolder.AutoEllipsis = True
        Me.lblFolder.Location = New System.Drawing.Point(264, 400)
        Me.lblFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(294, 29)
        Me.lblFolder.TabIndex = 48
        Me.lblFolder.Text = "Contacts"
        Me.lblFolder.Visible = False
        '
        'PrgProcess
        '
        Me.PrgProcess.Location = New System.Drawing.Point(22, 409)
        Me.PrgProcess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PrgProcess.Name = "PrgProcess"
        Me.PrgProcess.Size = New System.Drawing.Size(233, 12)
        Me.PrgProcess.TabIndex = 47
        Me.PrgProcess.Visible = False
        '
        'trvConFolders
        '
        Me.trvConFolders.CheckBoxes = True
        Me.trvConFolders.FullRowSelect = True
        Me.trvConFolders.Location = New System.Drawing.Point(30, 46)
        Me.trvConFolders.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.trvConFolders.Name = "trvConFolders"
        Me.trvConFolders.Size = New System.Drawing.Size(599, 338)
        Me.trvConFolders.TabIndex = 44
        '
        'Label4
        '
        Me.Label4.AutoEllipsis = True
        Me.Label4.Location = New System.Drawing.Point(18, 8)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(454, 29)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "&Choose Outlook Contact folder(s) :"
        '
        'Label3
        '
        Me.Label3.AutoEllipsis = True
        Me.Label3.Location = New System.Drawing.Point(14, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(454, 29)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "List of Invalid Emails :"
        '
        'InvalidMails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(666, 519)
        Me.Controls.Add(Me.pnlcenter)
        Me.Controls.Add(Me.pnltop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InvalidMails"
        Me.Text = "InvalidMails"
        Me.pnltop.ResumeLayout(False)
        Me.pnlinvalid.ResumeLayout(False)
        Me.pnlNoFound.ResumeLayout(False)
        CType(Me.dgvContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlcenter.ResumeLayout(False)
        Me.pnlfolder.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnltop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblurl As System.Windows.Forms.Label
    Friend WithEvents lblProcessCaption As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnlinvalid As System.Windows.Forms.Panel

    Public WithEvents dgvContacts As System.Windows.Forms.DataGridView
    Friend WithEvents pnlcenter As System.Windows.Forms.Panel
    Friend WithEvents pnlfolder As System.Windows.Forms.Panel
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents PrgProcess As System.Windows.Forms.ProgressBar
    Friend WithEvents trvConFolders As System.Windows.Forms.TreeView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlNoFound As System.Windows.Forms.Panel
    Friend WithEvents lblNofound As System.Windows.Forms.Label
    Friend WithEvents lblNext As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Label
    Friend WithEvents lblSelDeselAll As System.Windows.Forms.Button
    Friend WithEvents lblback As System.Windows.Forms.Button
    Friend WithEvents lblExit As System.Windows.Forms.Button
    Friend WithEvents lblRemove As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Label
End Class
