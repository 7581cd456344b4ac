<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Undelivered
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Undelivered))
        Me.pnltop = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.LblFolder = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblUnresolvedMails = New System.Windows.Forms.Label()
        Me.dgvUndelivered = New System.Windows.Forms.DataGridView()
        Me.chkemail = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.EmailIDs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BouncedCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Country = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CompanyName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.State = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.City = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AvailableFolder = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ViewEdit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.entryidd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkBouncedOp1 = New System.Windows.Forms.CheckBox()
        Me.chkBouncedOp2 = New System.Windows.Forms.CheckBox()
        Me.prbprocess = New System.Windows.Forms.ProgressBar()
        Me.dgvhidden = New System.Windows.Forms.DataGridView()
        Me.mailtext = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Emailid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Subject = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.entryid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mailtime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblNoItems = New System.Windows.Forms.Label()
        Me.pnlTrial = New System.Windows.Forms.Panel()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblPurchase = New System.Windows.Forms.Label()
        Me.lbltrlMsg = New System.Windows.Forms.Label()
        Me.btnok = New System.Windows.Forms.Label()
        Me.btncancel = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblcancel = New System.Windows.Forms.Button()
        Me.lblOk = New System.Windows.Forms.Button()
        Me.pnltop.SuspendLayout()
        CType(Me.dgvUndelivered, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvhidden, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTrial.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnltop
        '
        Me.pnltop.BackColor = System.Drawing.Color.White
        Me.pnltop.Controls.Add(Me.Label3)
        Me.pnltop.Controls.Add(Me.Label1)
        Me.pnltop.Controls.Add(Me.lblCaption)
        Me.pnltop.Location = New System.Drawing.Point(1, 1)
        Me.pnltop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnltop.Name = "pnltop"
        Me.pnltop.Size = New System.Drawing.Size(897, 91)
        Me.pnltop.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Image = Global.contactsclinic.My.Resources.Resources.unmail
        Me.Label3.Location = New System.Drawing.Point(789, 11)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 62)
        Me.Label3.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label1.Location = New System.Drawing.Point(17, 51)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(576, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Remove the Undeliverable Email IDs from the Outlook Contacts"
        '
        'lblCaption
        '
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(17, 12)
        Me.lblCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(576, 25)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = "Maintenance Wizard - Process Undeliverable mails"
        '
        'LblFolder
        '
        Me.LblFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.LblFolder.Location = New System.Drawing.Point(18, 111)
        Me.LblFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblFolder.Name = "LblFolder"
        Me.LblFolder.Size = New System.Drawing.Size(576, 25)
        Me.LblFolder.TabIndex = 2
        Me.LblFolder.Text = "List of Emails in Outlook Contacts that may be invalid.  "
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label2.Location = New System.Drawing.Point(18, 149)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(684, 25)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Note: To Edit the Contact Please double Click it (or) double Click the option Vie" & _
    "w/Edit."
        '
        'lblUnresolvedMails
        '
        Me.lblUnresolvedMails.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblUnresolvedMails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblUnresolvedMails.ForeColor = System.Drawing.Color.Blue
        Me.lblUnresolvedMails.Location = New System.Drawing.Point(674, 149)
        Me.lblUnresolvedMails.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUnresolvedMails.Name = "lblUnresolvedMails"
        Me.lblUnresolvedMails.Size = New System.Drawing.Size(209, 25)
        Me.lblUnresolvedMails.TabIndex = 4
        Me.lblUnresolvedMails.Text = "Unresolved Emails(0)"
        Me.lblUnresolvedMails.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dgvUndelivered
        '
        Me.dgvUndelivered.AllowUserToAddRows = False
        Me.dgvUndelivered.AllowUserToDeleteRows = False
        Me.dgvUndelivered.AllowUserToResizeColumns = False
        Me.dgvUndelivered.AllowUserToResizeRows = False
        Me.dgvUndelivered.BackgroundColor = System.Drawing.Color.White
        Me.dgvUndelivered.CausesValidation = False
        Me.dgvUndelivered.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkemail, Me.EmailIDs, Me.BouncedCount, Me.Name, Me.Country, Me.CompanyName, Me.State, Me.City, Me.AvailableFolder, Me.ViewEdit, Me.entryidd, Me.sort})
        Me.dgvUndelivered.GridColor = System.Drawing.Color.White
        Me.dgvUndelivered.Location = New System.Drawing.Point(22, 179)
        Me.dgvUndelivered.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvUndelivered.Name = "dgvUndelivered"
        Me.dgvUndelivered.RowHeadersVisible = False
        Me.dgvUndelivered.Size = New System.Drawing.Size(861, 362)
        Me.dgvUndelivered.TabIndex = 5
        '
        'chkemail
        '
        Me.chkemail.FalseValue = "0"
        Me.chkemail.HeaderText = ""
        Me.chkemail.Name = "chkemail"
        Me.chkemail.TrueValue = "1"
        Me.chkemail.Width = 25
        '
        'EmailIDs
        '
        Me.EmailIDs.HeaderText = "Email IDs"
        Me.EmailIDs.Name = "EmailIDs"
        Me.EmailIDs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.EmailIDs.Width = 200
        '
        'BouncedCount
        '
        Me.BouncedCount.HeaderText = "Bounced Count"
        Me.BouncedCount.Name = "BouncedCount"
        Me.BouncedCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Name
        '
        Me.Name.HeaderText = "Name"
        Me.Name.Name = "Name"
        Me.Name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Country
        '
        Me.Country.HeaderText = "Country"
        Me.Country.Name = "Country"
        Me.Country.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CompanyName
        '
        Me.CompanyName.HeaderText = "Company Name"
        Me.CompanyName.Name = "CompanyName"
        Me.CompanyName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'State
        '
        Me.State.HeaderText = "State"
        Me.State.Name = "State"
        Me.State.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'City
        '
        Me.City.HeaderText = "City"
        Me.City.Name = "City"
        Me.City.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AvailableFolder
        '
        Me.AvailableFolder.HeaderText = "Available Folder"
        Me.AvailableFolder.Name = "AvailableFolder"
        Me.AvailableFolder.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ViewEdit
        '
        Me.ViewEdit.HeaderText = ""
        Me.ViewEdit.Name = "ViewEdit"
        Me.ViewEdit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'entryidd
        '
        Me.entryidd.HeaderText = "entryidd"
        Me.entryidd.Name = "entryidd"
        Me.entryidd.Visible = False
        '
        'sort
        '
        Me.sort.HeaderText = "sort"
        Me.sort.Name = "sort"
        Me.sort.Visible = False
        '
        'chkBouncedOp1
        '
        Me.chkBouncedOp1.Location = New System.Drawing.Point(22, 566)
        Me.chkBouncedOp1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkBouncedOp1.Name = "chkBouncedOp1"
        Me.chkBouncedOp1.Size = New System.Drawing.Size(634, 40)
        Me.chkBouncedOp1.TabIndex = 6
        Me.chkBouncedOp1.Text = "Move bounced Emails to 'CC-Undelivered emails' folder (Inbox Subfolder)"
        Me.chkBouncedOp1.UseVisualStyleBackColor = True
        '
        'chkBouncedOp2
        '
        Me.chkBouncedOp2.Location = New System.Drawing.Point(22, 618)
        Me.chkBouncedOp2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.chkBouncedOp2.Name = "chkBouncedOp2"
        Me.chkBouncedOp2.Size = New System.Drawing.Size(634, 40)
        Me.chkBouncedOp2.TabIndex = 7
        Me.chkBouncedOp2.Text = "Move bounced Contacts to 'CC-Invalid Contacts' folder (Contacts Subfolder)"
        Me.chkBouncedOp2.UseVisualStyleBackColor = True
        '
        'prbprocess
        '
        Me.prbprocess.Location = New System.Drawing.Point(26, 665)
        Me.prbprocess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.prbprocess.Name = "prbprocess"
        Me.prbprocess.Size = New System.Drawing.Size(464, 15)
        Me.prbprocess.TabIndex = 10
        Me.prbprocess.Visible = False
        '
        'dgvhidden
        '
        Me.dgvhidden.AllowUserToAddRows = False
        Me.dgvhidden.AllowUserToDeleteRows = False
        Me.dgvhidden.AllowUserToResizeColumns = False
        Me.dgvhidden.AllowUserToResizeRows = False
        Me.dgvhidden.BackgroundColor = System.Drawing.Color.White
        Me.dgvhidden.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.mailtext, Me.Emailid, Me.Subject, Me.entryid, Me.mailtime})
        Me.dgvhidden.GridColor = System.Drawing.Color.DimGray
        Me.dgvhidden.Location = New System.Drawing.Point(90, 245)
        Me.dgvhidden.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvhidden.Name = "dgvhidden"
        Me.dgvhidden.RowHeadersVisible = False
        Me.dgvhidden.Size = New System.Drawing.Size(447, 208)
        Me.dgvhidden.TabIndex = 11
        Me.dgvhidden.Visible = False
        '
        'mailtext
        '
        Me.mailtext.HeaderText = ""
        Me.mailtext.Name = "mailtext"
        '
        'Emailid
        '
        Me.Emailid.HeaderText = "Email IDs"
        Me.Emailid.Name = "Emailid"
        Me.Emailid.Width = 200
        '
        'Subject
        '
        Me.Subject.HeaderText = "Subject"
        Me.Subject.Name = "Subject"
        '
        'entryid
        '
        Me.entryid.HeaderText = "entryid"
        Me.entryid.Name = "entryid"
        '
        'mailtime
        '
        Me.mailtime.HeaderText = "mailtime"
        Me.mailtime.Name = "mailtime"
        '
        'lblNoItems
        '
        Me.lblNoItems.BackColor = System.Drawing.Color.White
        Me.lblNoItems.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNoItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblNoItems.Location = New System.Drawing.Point(107, 245)
        Me.lblNoItems.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNoItems.Name = "lblNoItems"
        Me.lblNoItems.Size = New System.Drawing.Size(698, 31)
        Me.lblNoItems.TabIndex = 12
        Me.lblNoItems.Text = "The Bounced Emails are not found in the Outlook Contacts. Click to View Unresolve" & _
    "d Emails(0)."
        '
        'pnlTrial
        '
        Me.pnlTrial.BackColor = System.Drawing.Color.DarkGray
        Me.pnlTrial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTrial.Controls.Add(Me.lblClose)
        Me.pnlTrial.Controls.Add(Me.lblPurchase)
        Me.pnlTrial.Controls.Add(Me.lbltrlMsg)
        Me.pnlTrial.Location = New System.Drawing.Point(161, 305)
        Me.pnlTrial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTrial.Name = "pnlTrial"
        Me.pnlTrial.Size = New System.Drawing.Size(578, 83)
        Me.pnlTrial.TabIndex = 34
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
        'btnok
        '
        Me.btnok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnok.Image = Global.contactsclinic.My.Resources.Resources.arrow_1_
        Me.btnok.Location = New System.Drawing.Point(682, 637)
        Me.btnok.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(32, 35)
        Me.btnok.TabIndex = 35
        '
        'btncancel
        '
        Me.btncancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btncancel.Image = Global.contactsclinic.My.Resources.Resources.arrow_1_
        Me.btncancel.Location = New System.Drawing.Point(773, 636)
        Me.btncancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(32, 35)
        Me.btncancel.TabIndex = 36
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Email IDs"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 200
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Bounced Count"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Country"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Company Name"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "State"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "City"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Available Folder"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = ""
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = ""
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Visible = False
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Email IDs"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Visible = False
        Me.DataGridViewTextBoxColumn11.Width = 200
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.HeaderText = "Subject"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.HeaderText = "entryid"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Width = 200
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.HeaderText = "mailtime"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.HeaderText = "entryid"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.HeaderText = "mailtime"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        '
        'lblcancel
        '
        Me.lblcancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcancel.Location = New System.Drawing.Point(803, 639)
        Me.lblcancel.Name = "lblcancel"
        Me.lblcancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblcancel.Size = New System.Drawing.Size(80, 29)
        Me.lblcancel.TabIndex = 57
        Me.lblcancel.Text = "Cancel"
        Me.lblcancel.UseVisualStyleBackColor = True
        '
        'lblOk
        '
        Me.lblOk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOk.Location = New System.Drawing.Point(712, 639)
        Me.lblOk.Name = "lblOk"
        Me.lblOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOk.Size = New System.Drawing.Size(54, 29)
        Me.lblOk.TabIndex = 58
        Me.lblOk.Text = "Ok"
        Me.lblOk.UseVisualStyleBackColor = True
        '
        'Undelivered
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(901, 699)
        Me.Controls.Add(Me.lblOk)
        Me.Controls.Add(Me.lblcancel)
        Me.Controls.Add(Me.btncancel)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.lblNoItems)
        Me.Controls.Add(Me.pnlTrial)
        Me.Controls.Add(Me.dgvhidden)
        Me.Controls.Add(Me.prbprocess)
        Me.Controls.Add(Me.chkBouncedOp2)
        Me.Controls.Add(Me.chkBouncedOp1)
        Me.Controls.Add(Me.dgvUndelivered)
        Me.Controls.Add(Me.lblUnresolvedMails)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LblFolder)
        Me.Controls.Add(Me.pnltop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "Process Undelivered Mails - ContactsClinic"
        Me.pnltop.ResumeLayout(False)
        CType(Me.dgvUndelivered, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvhidden, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTrial.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnltop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents LblFolder As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblUnresolvedMails As System.Windows.Forms.Label
    Friend WithEvents dgvUndelivered As System.Windows.Forms.DataGridView
    Friend WithEvents chkBouncedOp1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkBouncedOp2 As System.Windows.Forms.CheckBox
    Friend WithEvents prbprocess As System.Windows.Forms.ProgressBar
    Friend WithEvents dgvhidden As System.Windows.Forms.DataGridView
    Friend WithEvents lblNoItems As System.Windows.Forms.Label
    Friend WithEvents pnlTrial As System.Windows.Forms.Panel
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblPurchase As System.Windows.Forms.Label
    Friend WithEvents lbltrlMsg As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mailtext As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Emailid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Subject As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents entryid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mailtime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkemail As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EmailIDs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BouncedCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Country As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CompanyName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents State As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents City As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AvailableFolder As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ViewEdit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents entryidd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnok As System.Windows.Forms.Label
    Friend WithEvents btncancel As System.Windows.Forms.Label
    Friend WithEvents lblcancel As System.Windows.Forms.Button
    Friend WithEvents lblOk As System.Windows.Forms.Button
End Class
