<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Process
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Process))
        Dim btnBrowse As System.Windows.Forms.Button
        Me.pnlTrial = New System.Windows.Forms.Panel()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblPurchase = New System.Windows.Forms.Label()
        Me.lbltrlMsg = New System.Windows.Forms.Label()
        Me.pnlprocess1 = New System.Windows.Forms.Panel()
        Me.btnBounceSubject = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnprocess3 = New System.Windows.Forms.Button()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.lblhelp1 = New System.Windows.Forms.Label()
        Me.lblcompleted = New System.Windows.Forms.Label()
        Me.prbprocess = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Txtfolder = New System.Windows.Forms.TextBox()
        Me.cbopref = New System.Windows.Forms.ComboBox()
        Me.lblFolder1 = New System.Windows.Forms.Label()
        Me.btndelivered = New System.Windows.Forms.Button()
        btnBrowse = New System.Windows.Forms.Button()
        Me.pnlTrial.SuspendLayout()
        Me.pnlprocess1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBrowse
        '
        btnBrowse.Cursor = System.Windows.Forms.Cursors.Hand
        btnBrowse.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        btnBrowse.Location = New System.Drawing.Point(396, 79)
        btnBrowse.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        btnBrowse.Name = "btnBrowse"
        btnBrowse.Size = New System.Drawing.Size(39, 30)
        btnBrowse.TabIndex = 43
        btnBrowse.Text = "..."
        btnBrowse.TextAlign = System.Drawing.ContentAlignment.TopCenter
        btnBrowse.UseVisualStyleBackColor = True
        AddHandler btnBrowse.Click, AddressOf Me.btnBrowse_Click
        '
        'pnlTrial
        '
        Me.pnlTrial.BackColor = System.Drawing.Color.DarkGray
        Me.pnlTrial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTrial.Controls.Add(Me.lblClose)
        Me.pnlTrial.Controls.Add(Me.lblPurchase)
        Me.pnlTrial.Controls.Add(Me.lbltrlMsg)
        Me.pnlTrial.Location = New System.Drawing.Point(102, 53)
        Me.pnlTrial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTrial.Name = "pnlTrial"
        Me.pnlTrial.Size = New System.Drawing.Size(578, 83)
        Me.pnlTrial.TabIndex = 34
        Me.pnlTrial.Visible = False
        '
        'lblClose
        '
        Me.lblClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClose.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblClose.Location = New System.Drawing.Point(340, 52)
        Me.lblClose.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(94, 29)
        Me.lblClose.TabIndex = 2
        Me.lblClose.Text = "Close"
        '
        'lblPurchase
        '
        Me.lblPurchase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPurchase.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPurchase.Location = New System.Drawing.Point(191, 52)
        Me.lblPurchase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPurchase.Name = "lblPurchase"
        Me.lblPurchase.Size = New System.Drawing.Size(104, 29)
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
        'pnlprocess1
        '
        Me.pnlprocess1.Controls.Add(Me.btnBounceSubject)
        Me.pnlprocess1.Controls.Add(Me.btnExit)
        Me.pnlprocess1.Controls.Add(Me.btnprocess3)
        Me.pnlprocess1.Controls.Add(Me.pnlTrial)
        Me.pnlprocess1.Controls.Add(Me.lblCaption)
        Me.pnlprocess1.Controls.Add(Me.lblhelp1)
        Me.pnlprocess1.Controls.Add(Me.lblcompleted)
        Me.pnlprocess1.Controls.Add(Me.prbprocess)
        Me.pnlprocess1.Controls.Add(Me.Label1)
        Me.pnlprocess1.Controls.Add(btnBrowse)
        Me.pnlprocess1.Controls.Add(Me.Txtfolder)
        Me.pnlprocess1.Controls.Add(Me.cbopref)
        Me.pnlprocess1.Controls.Add(Me.lblFolder1)
        Me.pnlprocess1.Controls.Add(Me.btndelivered)
        Me.pnlprocess1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlprocess1.Location = New System.Drawing.Point(0, 0)
        Me.pnlprocess1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlprocess1.Name = "pnlprocess1"
        Me.pnlprocess1.Size = New System.Drawing.Size(780, 218)
        Me.pnlprocess1.TabIndex = 35
        '
        'btnBounceSubject
        '
        Me.btnBounceSubject.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBounceSubject.Location = New System.Drawing.Point(55, 178)
        Me.btnBounceSubject.Name = "btnBounceSubject"
        Me.btnBounceSubject.Size = New System.Drawing.Size(237, 31)
        Me.btnBounceSubject.TabIndex = 56
        Me.btnBounceSubject.Text = "Bounce Subject Synonyms"
        Me.btnBounceSubject.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(675, 178)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnExit.Size = New System.Drawing.Size(80, 29)
        Me.btnExit.TabIndex = 54
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnprocess3
        '
        Me.btnprocess3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnprocess3.Location = New System.Drawing.Point(417, 178)
        Me.btnprocess3.Name = "btnprocess3"
        Me.btnprocess3.Size = New System.Drawing.Size(236, 31)
        Me.btnprocess3.TabIndex = 53
        Me.btnprocess3.Text = "Process Contacts Updates"
        Me.btnprocess3.UseVisualStyleBackColor = True
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.White
        Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(3, 0)
        Me.lblCaption.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Padding = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.lblCaption.Size = New System.Drawing.Size(777, 48)
        Me.lblCaption.TabIndex = 52
        Me.lblCaption.Text = "Process Contacts Updates && Undelivered Mails"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblhelp1
        '
        Me.lblhelp1.Image = My.Resources.Resources.help1
        Me.lblhelp1.Location = New System.Drawing.Point(21, 177)
        Me.lblhelp1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhelp1.Name = "lblhelp1"
        Me.lblhelp1.Size = New System.Drawing.Size(40, 29)
        Me.lblhelp1.TabIndex = 47
        '
        'lblcompleted
        '
        Me.lblcompleted.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblcompleted.Location = New System.Drawing.Point(50, 140)
        Me.lblcompleted.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcompleted.Name = "lblcompleted"
        Me.lblcompleted.Size = New System.Drawing.Size(696, 29)
        Me.lblcompleted.TabIndex = 46
        Me.lblcompleted.Text = "Process Completed !"
        Me.lblcompleted.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'prbprocess
        '
        Me.prbprocess.Location = New System.Drawing.Point(35, 120)
        Me.prbprocess.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.prbprocess.Maximum = 6345
        Me.prbprocess.Name = "prbprocess"
        Me.prbprocess.Size = New System.Drawing.Size(720, 15)
        Me.prbprocess.TabIndex = 45
        Me.prbprocess.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(444, 82)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 29)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Process for"
        '
        'Txtfolder
        '
        Me.Txtfolder.Location = New System.Drawing.Point(158, 79)
        Me.Txtfolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Txtfolder.Multiline = True
        Me.Txtfolder.Name = "Txtfolder"
        Me.Txtfolder.Size = New System.Drawing.Size(219, 28)
        Me.Txtfolder.TabIndex = 42
        Me.Txtfolder.Text = "Inbox"
        '
        'cbopref
        '
        Me.cbopref.FormattingEnabled = True
        Me.cbopref.Items.AddRange(New Object() {"Past 2 Days.", "Past 1 Week.", "Past 1 Month.", "Selected Mails.", "All."})
        Me.cbopref.Location = New System.Drawing.Point(552, 79)
        Me.cbopref.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbopref.Name = "cbopref"
        Me.cbopref.Size = New System.Drawing.Size(211, 28)
        Me.cbopref.TabIndex = 41
        '
        'lblFolder1
        '
        Me.lblFolder1.Location = New System.Drawing.Point(19, 82)
        Me.lblFolder1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFolder1.Name = "lblFolder1"
        Me.lblFolder1.Size = New System.Drawing.Size(145, 29)
        Me.lblFolder1.TabIndex = 40
        Me.lblFolder1.Text = "Selected Folder:"
        '
        'btndelivered
        '
        Me.btndelivered.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btndelivered.Location = New System.Drawing.Point(417, 177)
        Me.btndelivered.Name = "btndelivered"
        Me.btndelivered.Size = New System.Drawing.Size(236, 31)
        Me.btndelivered.TabIndex = 55
        Me.btndelivered.Text = "Process Undelivered Mails"
        Me.btndelivered.UseVisualStyleBackColor = True
        '
        'Process
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 218)
        Me.Controls.Add(Me.pnlprocess1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Process"
        Me.Text = "Process Updates - ContactsClinic"
        Me.pnlTrial.ResumeLayout(False)
        Me.pnlprocess1.ResumeLayout(False)
        Me.pnlprocess1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlTrial As System.Windows.Forms.Panel
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblPurchase As System.Windows.Forms.Label
    Friend WithEvents lbltrlMsg As System.Windows.Forms.Label
    Friend WithEvents pnlprocess1 As System.Windows.Forms.Panel
    Friend WithEvents lblhelp1 As System.Windows.Forms.Label
    Friend WithEvents lblcompleted As System.Windows.Forms.Label
    Friend WithEvents prbprocess As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txtfolder As System.Windows.Forms.TextBox
    Friend WithEvents cbopref As System.Windows.Forms.ComboBox
    Friend WithEvents lblFolder1 As System.Windows.Forms.Label
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnprocess3 As System.Windows.Forms.Button
    Friend WithEvents btndelivered As System.Windows.Forms.Button
    Friend WithEvents btnBounceSubject As System.Windows.Forms.Button

End Class
