<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Register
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
        Me.components = New System.ComponentModel.Container()
        Me.PnlRegister = New System.Windows.Forms.Panel()
        Me.lblok = New System.Windows.Forms.Button()
        Me.lblevl = New System.Windows.Forms.Label()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.pnlleft = New System.Windows.Forms.Panel()
        Me.lbllink = New System.Windows.Forms.LinkLabel()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblImageLink = New System.Windows.Forms.Label()
        Me.pnlemail = New System.Windows.Forms.Panel()
        Me.txtstatus = New System.Windows.Forms.TextBox()
        Me.lblpurchase = New System.Windows.Forms.Label()
        Me.lbldays = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblsubmit = New System.Windows.Forms.Label()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.txteMailAddress = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblnote = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PnlRegister.SuspendLayout()
        Me.pnlleft.SuspendLayout()
        Me.pnlemail.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlRegister
        '
        Me.PnlRegister.Controls.Add(Me.lblok)
        Me.PnlRegister.Controls.Add(Me.lblevl)
        Me.PnlRegister.Controls.Add(Me.lblReg)
        Me.PnlRegister.Dock = System.Windows.Forms.DockStyle.Right
        Me.PnlRegister.Location = New System.Drawing.Point(411, 2)
        Me.PnlRegister.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PnlRegister.Name = "PnlRegister"
        Me.PnlRegister.Size = New System.Drawing.Size(494, 228)
        Me.PnlRegister.TabIndex = 5
        '
        'lblok
        '
        Me.lblok.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblok.Location = New System.Drawing.Point(194, 139)
        Me.lblok.Name = "lblok"
        Me.lblok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblok.Size = New System.Drawing.Size(80, 29)
        Me.lblok.TabIndex = 55
        Me.lblok.Text = "Ok"
        Me.lblok.UseVisualStyleBackColor = True
        '
        'lblevl
        '
        Me.lblevl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblevl.Location = New System.Drawing.Point(89, 71)
        Me.lblevl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblevl.Name = "lblevl"
        Me.lblevl.Size = New System.Drawing.Size(224, 20)
        Me.lblevl.TabIndex = 6
        Me.lblevl.Text = "Evaluation Version"
        '
        'lblReg
        '
        Me.lblReg.Location = New System.Drawing.Point(18, 14)
        Me.lblReg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(224, 20)
        Me.lblReg.TabIndex = 5
        Me.lblReg.Text = "This Software is registered to :"
        '
        'pnlleft
        '
        Me.pnlleft.Controls.Add(Me.lbllink)
        Me.pnlleft.Controls.Add(Me.lblVersion)
        Me.pnlleft.Controls.Add(Me.lblImageLink)
        Me.pnlleft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlleft.Location = New System.Drawing.Point(3, 2)
        Me.pnlleft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlleft.Name = "pnlleft"
        Me.pnlleft.Size = New System.Drawing.Size(408, 228)
        Me.pnlleft.TabIndex = 6
        '
        'lbllink
        '
        Me.lbllink.Location = New System.Drawing.Point(3, 199)
        Me.lbllink.Name = "lbllink"
        Me.lbllink.Size = New System.Drawing.Size(378, 21)
        Me.lbllink.TabIndex = 8
        Me.lbllink.TabStop = True
        Me.lbllink.Text = "Zenvotia Software Technology. www.zenvotia.example"
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(260, 165)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(122, 28)
        Me.lblVersion.TabIndex = 8
        Me.lblVersion.Text = "Version"
        Me.lblVersion.UseCompatibleTextRendering = True
        '
        'lblImageLink
        '
        Me.lblImageLink.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblImageLink.Image = My.Resources.Resources.contacts_clinic_1_
        Me.lblImageLink.Location = New System.Drawing.Point(0, 0)
        Me.lblImageLink.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblImageLink.Name = "lblImageLink"
        Me.lblImageLink.Size = New System.Drawing.Size(408, 228)
        Me.lblImageLink.TabIndex = 1
        '
        'pnlemail
        '
        Me.pnlemail.Controls.Add(Me.txtstatus)
        Me.pnlemail.Controls.Add(Me.lblpurchase)
        Me.pnlemail.Controls.Add(Me.lbldays)
        Me.pnlemail.Controls.Add(Me.Label3)
        Me.pnlemail.Controls.Add(Me.lblsubmit)
        Me.pnlemail.Controls.Add(Me.txtPwd)
        Me.pnlemail.Controls.Add(Me.txteMailAddress)
        Me.pnlemail.Controls.Add(Me.Label2)
        Me.pnlemail.Controls.Add(Me.Label1)
        Me.pnlemail.Controls.Add(Me.lblnote)
        Me.pnlemail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlemail.Location = New System.Drawing.Point(411, 2)
        Me.pnlemail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlemail.Name = "pnlemail"
        Me.pnlemail.Size = New System.Drawing.Size(0, 228)
        Me.pnlemail.TabIndex = 2
        '
        'txtstatus
        '
        Me.txtstatus.BackColor = System.Drawing.Color.White
        Me.txtstatus.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtstatus.Location = New System.Drawing.Point(86, 139)
        Me.txtstatus.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtstatus.Name = "txtstatus"
        Me.txtstatus.Size = New System.Drawing.Size(298, 19)
        Me.txtstatus.TabIndex = 9
        '
        'lblpurchase
        '
        Me.lblpurchase.AutoSize = True
        Me.lblpurchase.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblpurchase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblpurchase.Location = New System.Drawing.Point(138, 199)
        Me.lblpurchase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblpurchase.Name = "lblpurchase"
        Me.lblpurchase.Size = New System.Drawing.Size(181, 20)
        Me.lblpurchase.TabIndex = 8
        Me.lblpurchase.Text = "&Purchase ContactsClinic"
        '
        'lbldays
        '
        Me.lbldays.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lbldays.ForeColor = System.Drawing.Color.Black
        Me.lbldays.Location = New System.Drawing.Point(142, 165)
        Me.lbldays.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbldays.Name = "lbldays"
        Me.lbldays.Size = New System.Drawing.Size(179, 28)
        Me.lbldays.TabIndex = 7
        Me.lbldays.Text = "Days remaining."
        Me.lbldays.UseCompatibleTextRendering = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.Location = New System.Drawing.Point(366, 108)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "&Cancel"
        '
        'lblsubmit
        '
        Me.lblsubmit.AutoSize = True
        Me.lblsubmit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblsubmit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblsubmit.Location = New System.Drawing.Point(366, 65)
        Me.lblsubmit.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsubmit.Name = "lblsubmit"
        Me.lblsubmit.Size = New System.Drawing.Size(114, 20)
        Me.lblsubmit.TabIndex = 5
        Me.lblsubmit.Text = "&Submit to Web"
        '
        'txtPwd
        '
        Me.txtPwd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPwd.Location = New System.Drawing.Point(143, 100)
        Me.txtPwd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.Size = New System.Drawing.Size(212, 26)
        Me.txtPwd.TabIndex = 4
        '
        'txteMailAddress
        '
        Me.txteMailAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txteMailAddress.Location = New System.Drawing.Point(143, 60)
        Me.txteMailAddress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txteMailAddress.Name = "txteMailAddress"
        Me.txteMailAddress.Size = New System.Drawing.Size(212, 26)
        Me.txteMailAddress.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(4, 100)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 28)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Registeration ID :"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(9, 65)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 28)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Email Address :"
        '
        'lblnote
        '
        Me.lblnote.ForeColor = System.Drawing.Color.Red
        Me.lblnote.Location = New System.Drawing.Point(9, 14)
        Me.lblnote.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblnote.Name = "lblnote"
        Me.lblnote.Size = New System.Drawing.Size(426, 46)
        Me.lblnote.TabIndex = 0
        Me.lblnote.Text = "Email Id is necessary for future updates && lost registeration Id recovery."
        '
        'Register
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(908, 232)
        Me.Controls.Add(Me.pnlemail)
        Me.Controls.Add(Me.pnlleft)
        Me.Controls.Add(Me.PnlRegister)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "Register"
        Me.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Register"
        Me.PnlRegister.ResumeLayout(False)
        Me.pnlleft.ResumeLayout(False)
        Me.pnlemail.ResumeLayout(False)
        Me.pnlemail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlRegister As System.Windows.Forms.Panel
    Friend WithEvents lblevl As System.Windows.Forms.Label
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents pnlleft As System.Windows.Forms.Panel
    Friend WithEvents lblImageLink As System.Windows.Forms.Label
    Friend WithEvents pnlemail As System.Windows.Forms.Panel
    Friend WithEvents txtstatus As System.Windows.Forms.TextBox
    Friend WithEvents lblpurchase As System.Windows.Forms.Label
    Friend WithEvents lbldays As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblsubmit As System.Windows.Forms.Label
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents txteMailAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblnote As System.Windows.Forms.Label
    Friend WithEvents lbllink As System.Windows.Forms.LinkLabel
    Friend WithEvents lblVersion As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblok As Button
End Class
