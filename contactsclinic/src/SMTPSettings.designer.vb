<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMTPSettings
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
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDisplayname = New System.Windows.Forms.TextBox()
        Me.lblDisplayname = New System.Windows.Forms.Label()
        Me.txtemail = New System.Windows.Forms.TextBox()
        Me.lblemail = New System.Windows.Forms.Label()
        Me.txtreplyemail = New System.Windows.Forms.TextBox()
        Me.lblReplymail = New System.Windows.Forms.Label()
        Me.lblserver = New System.Windows.Forms.Label()
        Me.txtsmtp = New System.Windows.Forms.TextBox()
        Me.lblsmtp = New System.Windows.Forms.Label()
        Me.lblport = New System.Windows.Forms.Label()
        Me.txtport = New System.Windows.Forms.TextBox()
        Me.lblservertimeout = New System.Windows.Forms.Label()
        Me.tbrserver = New System.Windows.Forms.TrackBar()
        Me.lblsec = New System.Windows.Forms.Label()
        Me.chkAuth = New System.Windows.Forms.CheckBox()
        Me.txtaccount = New System.Windows.Forms.TextBox()
        Me.lblaccount = New System.Windows.Forms.Label()
        Me.txtpassword = New System.Windows.Forms.TextBox()
        Me.lblpassword = New System.Windows.Forms.Label()
        Me.btnok = New System.Windows.Forms.Button()
        Me.btncancel = New System.Windows.Forms.Button()
        CType(Me.tbrserver, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(379, 263)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 31)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "send mail"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 11)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "User Information"
        '
        'txtDisplayname
        '
        Me.txtDisplayname.Location = New System.Drawing.Point(133, 39)
        Me.txtDisplayname.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtDisplayname.Name = "txtDisplayname"
        Me.txtDisplayname.Size = New System.Drawing.Size(320, 22)
        Me.txtDisplayname.TabIndex = 3
        '
        'lblDisplayname
        '
        Me.lblDisplayname.Location = New System.Drawing.Point(19, 42)
        Me.lblDisplayname.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDisplayname.Name = "lblDisplayname"
        Me.lblDisplayname.Size = New System.Drawing.Size(107, 22)
        Me.lblDisplayname.TabIndex = 2
        Me.lblDisplayname.Text = "Display Name:"
        '
        'txtemail
        '
        Me.txtemail.Location = New System.Drawing.Point(133, 71)
        Me.txtemail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(320, 22)
        Me.txtemail.TabIndex = 5
        '
        'lblemail
        '
        Me.lblemail.Location = New System.Drawing.Point(19, 75)
        Me.lblemail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(107, 22)
        Me.lblemail.TabIndex = 4
        Me.lblemail.Text = "Email Address:"
        '
        'txtreplyemail
        '
        Me.txtreplyemail.Location = New System.Drawing.Point(133, 103)
        Me.txtreplyemail.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtreplyemail.Name = "txtreplyemail"
        Me.txtreplyemail.Size = New System.Drawing.Size(320, 22)
        Me.txtreplyemail.TabIndex = 7
        '
        'lblReplymail
        '
        Me.lblReplymail.Location = New System.Drawing.Point(19, 107)
        Me.lblReplymail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReplymail.Name = "lblReplymail"
        Me.lblReplymail.Size = New System.Drawing.Size(107, 22)
        Me.lblReplymail.TabIndex = 6
        Me.lblReplymail.Text = "Reply Email:"
        '
        'lblserver
        '
        Me.lblserver.Location = New System.Drawing.Point(19, 145)
        Me.lblserver.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblserver.Name = "lblserver"
        Me.lblserver.Size = New System.Drawing.Size(125, 25)
        Me.lblserver.TabIndex = 8
        Me.lblserver.Text = "Server Information"
        '
        'txtsmtp
        '
        Me.txtsmtp.Location = New System.Drawing.Point(184, 172)
        Me.txtsmtp.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtsmtp.Name = "txtsmtp"
        Me.txtsmtp.Size = New System.Drawing.Size(167, 22)
        Me.txtsmtp.TabIndex = 10
        '
        'lblsmtp
        '
        Me.lblsmtp.Location = New System.Drawing.Point(19, 177)
        Me.lblsmtp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsmtp.Name = "lblsmtp"
        Me.lblsmtp.Size = New System.Drawing.Size(157, 22)
        Me.lblsmtp.TabIndex = 9
        Me.lblsmtp.Text = "Outgoing Mail(SMTP):"
        '
        'lblport
        '
        Me.lblport.Location = New System.Drawing.Point(360, 176)
        Me.lblport.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblport.Name = "lblport"
        Me.lblport.Size = New System.Drawing.Size(51, 22)
        Me.lblport.TabIndex = 11
        Me.lblport.Text = "Port"
        '
        'txtport
        '
        Me.txtport.Location = New System.Drawing.Point(396, 172)
        Me.txtport.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtport.Name = "txtport"
        Me.txtport.Size = New System.Drawing.Size(45, 22)
        Me.txtport.TabIndex = 12
        '
        'lblservertimeout
        '
        Me.lblservertimeout.Location = New System.Drawing.Point(16, 213)
        Me.lblservertimeout.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblservertimeout.Name = "lblservertimeout"
        Me.lblservertimeout.Size = New System.Drawing.Size(128, 18)
        Me.lblservertimeout.TabIndex = 13
        Me.lblservertimeout.Text = "&Server Timeouts:"
        '
        'tbrserver
        '
        Me.tbrserver.LargeChange = 30
        Me.tbrserver.Location = New System.Drawing.Point(184, 213)
        Me.tbrserver.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.tbrserver.Maximum = 300
        Me.tbrserver.Minimum = 30
        Me.tbrserver.Name = "tbrserver"
        Me.tbrserver.Size = New System.Drawing.Size(200, 56)
        Me.tbrserver.SmallChange = 10
        Me.tbrserver.TabIndex = 14
        Me.tbrserver.Value = 30
        '
        'lblsec
        '
        Me.lblsec.Location = New System.Drawing.Point(392, 215)
        Me.lblsec.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblsec.Name = "lblsec"
        Me.lblsec.Size = New System.Drawing.Size(84, 18)
        Me.lblsec.TabIndex = 15
        Me.lblsec.Text = "0 seconds"
        '
        'chkAuth
        '
        Me.chkAuth.Location = New System.Drawing.Point(23, 256)
        Me.chkAuth.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.chkAuth.Name = "chkAuth"
        Me.chkAuth.Size = New System.Drawing.Size(280, 38)
        Me.chkAuth.TabIndex = 16
        Me.chkAuth.Text = "&My Server requires Authentication"
        Me.chkAuth.UseVisualStyleBackColor = True
        '
        'txtaccount
        '
        Me.txtaccount.Location = New System.Drawing.Point(133, 302)
        Me.txtaccount.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtaccount.Name = "txtaccount"
        Me.txtaccount.Size = New System.Drawing.Size(320, 22)
        Me.txtaccount.TabIndex = 18
        '
        'lblaccount
        '
        Me.lblaccount.Location = New System.Drawing.Point(19, 304)
        Me.lblaccount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblaccount.Name = "lblaccount"
        Me.lblaccount.Size = New System.Drawing.Size(123, 22)
        Me.lblaccount.TabIndex = 17
        Me.lblaccount.Text = "Account Name:"
        '
        'txtpassword
        '
        Me.txtpassword.Location = New System.Drawing.Point(133, 334)
        Me.txtpassword.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.Size = New System.Drawing.Size(320, 22)
        Me.txtpassword.TabIndex = 20
        '
        'lblpassword
        '
        Me.lblpassword.Location = New System.Drawing.Point(19, 337)
        Me.lblpassword.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(107, 22)
        Me.lblpassword.TabIndex = 19
        Me.lblpassword.Text = "Password:"
        '
        'btnok
        '
        Me.btnok.Location = New System.Drawing.Point(316, 366)
        Me.btnok.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(67, 31)
        Me.btnok.TabIndex = 21
        Me.btnok.Text = "Ok"
        Me.btnok.UseVisualStyleBackColor = True
        '
        'btncancel
        '
        Me.btncancel.Location = New System.Drawing.Point(391, 366)
        Me.btncancel.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(64, 31)
        Me.btncancel.TabIndex = 22
        Me.btncancel.Text = "Cancel"
        Me.btncancel.UseVisualStyleBackColor = True
        '
        'SMTPSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(488, 407)
        Me.Controls.Add(Me.btncancel)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.txtpassword)
        Me.Controls.Add(Me.lblpassword)
        Me.Controls.Add(Me.txtaccount)
        Me.Controls.Add(Me.lblaccount)
        Me.Controls.Add(Me.chkAuth)
        Me.Controls.Add(Me.lblsec)
        Me.Controls.Add(Me.tbrserver)
        Me.Controls.Add(Me.lblservertimeout)
        Me.Controls.Add(Me.txtport)
        Me.Controls.Add(Me.lblport)
        Me.Controls.Add(Me.txtsmtp)
        Me.Controls.Add(Me.lblsmtp)
        Me.Controls.Add(Me.lblserver)
        Me.Controls.Add(Me.txtreplyemail)
        Me.Controls.Add(Me.lblReplymail)
        Me.Controls.Add(Me.txtemail)
        Me.Controls.Add(Me.lblemail)
        Me.Controls.Add(Me.txtDisplayname)
        Me.Controls.Add(Me.lblDisplayname)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMTPSettings"
        Me.Text = "SMTPSettings"
        CType(Me.tbrserver, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDisplayname As System.Windows.Forms.TextBox
    Friend WithEvents lblDisplayname As System.Windows.Forms.Label
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents lblemail As System.Windows.Forms.Label
    Friend WithEvents txtreplyemail As System.Windows.Forms.TextBox
    Friend WithEvents lblReplymail As System.Windows.Forms.Label
    Friend WithEvents lblserver As System.Windows.Forms.Label
    Friend WithEvents txtsmtp As System.Windows.Forms.TextBox
    Friend WithEvents lblsmtp As System.Windows.Forms.Label
    Friend WithEvents lblport As System.Windows.Forms.Label
    Friend WithEvents txtport As System.Windows.Forms.TextBox
    Friend WithEvents lblservertimeout As System.Windows.Forms.Label
    Friend WithEvents tbrserver As System.Windows.Forms.TrackBar
    Friend WithEvents lblsec As System.Windows.Forms.Label
    Friend WithEvents chkAuth As System.Windows.Forms.CheckBox
    Friend WithEvents txtaccount As System.Windows.Forms.TextBox
    Friend WithEvents lblaccount As System.Windows.Forms.Label
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents btncancel As System.Windows.Forms.Button
End Class
