<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Backup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFolders = New System.Windows.Forms.Label()
        Me.trvFolders = New System.Windows.Forms.TreeView()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFolders
        '
        Me.lblFolders.Location = New System.Drawing.Point(12, 9)
        Me.lblFolders.Name = "lblFolders"
        Me.lblFolders.Size = New System.Drawing.Size(360, 18)
        Me.lblFolders.Text = "Contact folders to back up:"
        '
        'trvFolders
        '
        Me.trvFolders.CheckBoxes = True
        Me.trvFolders.Location = New System.Drawing.Point(12, 30)
        Me.trvFolders.Name = "trvFolders"
        Me.trvFolders.Size = New System.Drawing.Size(360, 200)
        '
        'lblPath
        '
        Me.lblPath.Location = New System.Drawing.Point(12, 240)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(360, 18)
        Me.lblPath.Text = "Backup folder:"
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(12, 261)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(276, 20)
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(294, 259)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(78, 24)
        Me.btnBrowse.Text = "Browse..."
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(210, 295)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(78, 24)
        Me.btnBackup.Text = "Backup"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(294, 295)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(78, 24)
        Me.btnCancel.Text = "Cancel"
        '
        'Backup
        '
        Me.ClientSize = New System.Drawing.Size(384, 330)
        Me.Controls.Add(Me.lblFolders)
        Me.Controls.Add(Me.trvFolders)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Backup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Backup Contacts"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents lblFolders As System.Windows.Forms.Label
    Friend WithEvents trvFolders As System.Windows.Forms.TreeView
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
