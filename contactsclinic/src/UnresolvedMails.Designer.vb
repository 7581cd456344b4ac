<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnresolvedMails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UnresolvedMails))
        Me.pnltop = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgvUnresolvedEmails = New System.Windows.Forms.DataGridView()
        Me.btnDoUnresolvedOp = New System.Windows.Forms.Label()
        Me.lblDoUnresolvedOp = New System.Windows.Forms.Label()
        Me.txtBouncedFolder = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnDoUnresolvedOp1 = New System.Windows.Forms.Label()
        Me.lblDoUnresolvedOp1 = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.pnltop.SuspendLayout()
        CType(Me.dgvUnresolvedEmails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        Me.btnBrowse.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.btnBrowse.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBrowse.Location = New System.Drawing.Point(510, 452)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 5)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(39, 32)
        Me.btnBrowse.TabIndex = 44
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'pnltop
        '
        Me.pnltop.BackColor = System.Drawing.Color.White
        Me.pnltop.Controls.Add(Me.Label3)
        Me.pnltop.Controls.Add(Me.Label1)
        Me.pnltop.Controls.Add(Me.lblCaption)
        Me.pnltop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnltop.Location = New System.Drawing.Point(0, 0)
        Me.pnltop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnltop.Name = "pnltop"
        Me.pnltop.Size = New System.Drawing.Size(766, 91)
        Me.pnltop.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Image = My.Resources.contact1
        Me.Label3.Location = New System.Drawing.Point(666, 14)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 60)
        Me.Label3.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 49)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(576, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Remove the Undeliverable Email IDs from the Outlook Contacts"
        '
        'lblCaption
        '
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(16, 12)
        Me.lblCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(576, 25)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = "Unresolved Bounced Emails"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 95)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(732, 43)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "List of Bounced Emails extracted from Undelivered messages, but unable to process" &
    " because these entries are not found in the Outlook Contacts."
        '
        'dgvUnresolvedEmails
        '
        Me.dgvUnresolvedEmails.AllowUserToAddRows = False
        Me.dgvUnresolvedEmails.AllowUserToDeleteRows = False
        Me.dgvUnresolvedEmails.AllowUserToResizeColumns = False
        Me.dgvUnresolvedEmails.AllowUserToResizeRows = False
        Me.dgvUnresolvedEmails.BackgroundColor = System.Drawing.Color.White
        Me.dgvUnresolvedEmails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvUnresolvedEmails.GridColor = System.Drawing.Color.White
        Me.dgvUnresolvedEmails.Location = New System.Drawing.Point(21, 143)
        Me.dgvUnresolvedEmails.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvUnresolvedEmails.Name = "dgvUnresolvedEmails"
        Me.dgvUnresolvedEmails.RowHeadersVisible = False
        Me.dgvUnresolvedEmails.Size = New System.Drawing.Size(728, 286)
        Me.dgvUnresolvedEmails.TabIndex = 6
        '
        'btnDoUnresolvedOp
        '
        Me.btnDoUnresolvedOp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDoUnresolvedOp.Image = My.Resources.arrow_1_
        Me.btnDoUnresolvedOp.Location = New System.Drawing.Point(18, 455)
        Me.btnDoUnresolvedOp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnDoUnresolvedOp.Name = "btnDoUnresolvedOp"
        Me.btnDoUnresolvedOp.Size = New System.Drawing.Size(32, 28)
        Me.btnDoUnresolvedOp.TabIndex = 7
        '
        'lblDoUnresolvedOp
        '
        Me.lblDoUnresolvedOp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDoUnresolvedOp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblDoUnresolvedOp.Location = New System.Drawing.Point(58, 458)
        Me.lblDoUnresolvedOp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDoUnresolvedOp.Name = "lblDoUnresolvedOp"
        Me.lblDoUnresolvedOp.Size = New System.Drawing.Size(228, 25)
        Me.lblDoUnresolvedOp.TabIndex = 8
        Me.lblDoUnresolvedOp.Text = "Move Unresolved Emails to"
        '
        'txtBouncedFolder
        '
        Me.txtBouncedFolder.Location = New System.Drawing.Point(282, 454)
        Me.txtBouncedFolder.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBouncedFolder.Name = "txtBouncedFolder"
        Me.txtBouncedFolder.Size = New System.Drawing.Size(217, 26)
        Me.txtBouncedFolder.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label5.Location = New System.Drawing.Point(558, 457)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 25)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "folder"
        '
        'btnDoUnresolvedOp1
        '
        Me.btnDoUnresolvedOp1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDoUnresolvedOp1.Image = My.Resources.arrow_1_
        Me.btnDoUnresolvedOp1.Location = New System.Drawing.Point(18, 497)
        Me.btnDoUnresolvedOp1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnDoUnresolvedOp1.Name = "btnDoUnresolvedOp1"
        Me.btnDoUnresolvedOp1.Size = New System.Drawing.Size(32, 28)
        Me.btnDoUnresolvedOp1.TabIndex = 46
        '
        'lblDoUnresolvedOp1
        '
        Me.lblDoUnresolvedOp1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDoUnresolvedOp1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblDoUnresolvedOp1.Location = New System.Drawing.Point(58, 500)
        Me.lblDoUnresolvedOp1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDoUnresolvedOp1.Name = "lblDoUnresolvedOp1"
        Me.lblDoUnresolvedOp1.Size = New System.Drawing.Size(63, 25)
        Me.lblDoUnresolvedOp1.TabIndex = 47
        Me.lblDoUnresolvedOp1.Text = "Exit"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "entryid"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Email IDs"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 155
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Bounced Count"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'UnresolvedMails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 538)
        Me.Controls.Add(Me.lblDoUnresolvedOp1)
        Me.Controls.Add(Me.btnDoUnresolvedOp1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtBouncedFolder)
        Me.Controls.Add(Me.lblDoUnresolvedOp)
        Me.Controls.Add(Me.btnDoUnresolvedOp)
        Me.Controls.Add(Me.dgvUnresolvedEmails)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pnltop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UnresolvedMails"
        Me.Text = "Unresolved Bounced Emails - ContactsClinic"
        Me.pnltop.ResumeLayout(False)
        CType(Me.dgvUnresolvedEmails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnltop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents dgvUnresolvedEmails As System.Windows.Forms.DataGridView
    Friend WithEvents btnDoUnresolvedOp As System.Windows.Forms.Label
    Friend WithEvents lblDoUnresolvedOp As System.Windows.Forms.Label
    Friend WithEvents txtBouncedFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnDoUnresolvedOp1 As Label
    Friend WithEvents lblDoUnresolvedOp1 As Label
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents btnBrowse As Button
End Class
