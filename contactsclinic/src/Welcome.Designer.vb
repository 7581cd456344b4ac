<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Welcome
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblText = New System.Windows.Forms.Label()
        Me.ChkDontShow = New System.Windows.Forms.CheckBox()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblText
        '
        Me.lblText.Location = New System.Drawing.Point(12, 12)
        Me.lblText.Name = "lblText"
        Me.lblText.Size = New System.Drawing.Size(420, 200)
        Me.lblText.Text = "Update Form: sends your contacts a form to check and update their details." & vbCrLf & vbCrLf &
            "Process Updates: applies the replies to that form to your contacts." & vbCrLf & vbCrLf &
            "Process Bounced Mails: finds the contacts whose mails came back undelivered." & vbCrLf & vbCrLf &
            "Swipe Mails / Swipe Folder: picks new addresses out of the selected mails or the whole folder and adds them to your contacts." & vbCrLf & vbCrLf &
            "Options: your own addresses, filters, bounce words, the contacts cache and the toolbar."
        '
        'ChkDontShow
        '
        Me.ChkDontShow.Location = New System.Drawing.Point(12, 222)
        Me.ChkDontShow.Name = "ChkDontShow"
        Me.ChkDontShow.Size = New System.Drawing.Size(200, 20)
        Me.ChkDontShow.Text = "Don't show this again"
        '
        'lblClose
        '
        Me.lblClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClose.ForeColor = System.Drawing.Color.FromArgb(0, 51, 153)
        Me.lblClose.Location = New System.Drawing.Point(372, 222)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(60, 20)
        Me.lblClose.Text = "Close"
        '
        'Welcome
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(444, 252)
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.ChkDontShow)
        Me.Controls.Add(Me.lblClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Welcome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ContactsClinic - Basic Features"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblText As System.Windows.Forms.Label
    Friend WithEvents ChkDontShow As System.Windows.Forms.CheckBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
End Class
