<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Automatic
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Automatic))
        Me.pnlcenter = New System.Windows.Forms.Panel()
        Me.pnlbottom = New System.Windows.Forms.Panel()
        Me.lblnext = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.lblConProcess = New System.Windows.Forms.Label()
        Me.ProgressBarBackup = New System.Windows.Forms.ProgressBar()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.pnlline = New System.Windows.Forms.Panel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.TimerDelay = New System.Windows.Forms.Timer(Me.components)
        Me.pnlcenter.SuspendLayout()
        Me.pnlbottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlcenter
        '
        Me.pnlcenter.Controls.Add(Me.pnlbottom)
        Me.pnlcenter.Controls.Add(Me.pnlline)
        Me.pnlcenter.Controls.Add(Me.pnlTop)
        Me.pnlcenter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlcenter.Location = New System.Drawing.Point(0, 0)
        Me.pnlcenter.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlcenter.Name = "pnlcenter"
        Me.pnlcenter.Size = New System.Drawing.Size(447, 239)
        Me.pnlcenter.TabIndex = 0
        '
        'pnlbottom
        '
        Me.pnlbottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.pnlbottom.Controls.Add(Me.lblnext)
        Me.pnlbottom.Controls.Add(Me.lblCancel)
        Me.pnlbottom.Controls.Add(Me.lblConProcess)
        Me.pnlbottom.Controls.Add(Me.ProgressBarBackup)
        Me.pnlbottom.Controls.Add(Me.lblFolder)
        Me.pnlbottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlbottom.Location = New System.Drawing.Point(0, 58)
        Me.pnlbottom.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlbottom.Name = "pnlbottom"
        Me.pnlbottom.Size = New System.Drawing.Size(447, 181)
        Me.pnlbottom.TabIndex = 2
        '
        'lblnext
        '
        Me.lblnext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblnext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblnext.Image = My.Resources.Resources.arrow_1_
        Me.lblnext.Location = New System.Drawing.Point(338, 146)
        Me.lblnext.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblnext.Name = "lblnext"
        Me.lblnext.Size = New System.Drawing.Size(23, 26)
        Me.lblnext.TabIndex = 22
        Me.lblnext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCancel
        '
        Me.lblCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblCancel.ForeColor = System.Drawing.Color.White
        Me.lblCancel.Location = New System.Drawing.Point(348, 144)
        Me.lblCancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Size = New System.Drawing.Size(83, 26)
        Me.lblCancel.TabIndex = 21
        Me.lblCancel.Text = "Cancel"
        Me.lblCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblConProcess
        '
        Me.lblConProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblConProcess.Location = New System.Drawing.Point(64, 100)
        Me.lblConProcess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblConProcess.Name = "lblConProcess"
        Me.lblConProcess.Size = New System.Drawing.Size(316, 26)
        Me.lblConProcess.TabIndex = 20
        Me.lblConProcess.Text = "Processing <> of <>"
        Me.lblConProcess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBarBackup
        '
        Me.ProgressBarBackup.Location = New System.Drawing.Point(64, 78)
        Me.ProgressBarBackup.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ProgressBarBackup.Maximum = 3840
        Me.ProgressBarBackup.Name = "ProgressBarBackup"
        Me.ProgressBarBackup.Size = New System.Drawing.Size(316, 18)
        Me.ProgressBarBackup.Step = 100
        Me.ProgressBarBackup.TabIndex = 19
        '
        'lblFolder
        '
        Me.lblFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblFolder.Location = New System.Drawing.Point(44, 4)
        Me.lblFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(361, 57)
        Me.lblFolder.TabIndex = 0
        Me.lblFolder.Text = "Processing Folder :"
        Me.lblFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlline
        '
        Me.pnlline.BackgroundImage = My.Resources.Resources.line
        Me.pnlline.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlline.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlline.Location = New System.Drawing.Point(0, 52)
        Me.pnlline.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlline.Name = "pnlline"
        Me.pnlline.Size = New System.Drawing.Size(447, 6)
        Me.pnlline.TabIndex = 1
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(447, 52)
        Me.pnlTop.TabIndex = 0
        '
        'TimerDelay
        '
        Me.TimerDelay.Enabled = True
        Me.TimerDelay.Interval = 10
        '
        'Automatic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(447, 239)
        Me.Controls.Add(Me.pnlcenter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Automatic"
        Me.Text = "ContactsClinic"
        Me.pnlcenter.ResumeLayout(False)
        Me.pnlbottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlcenter As Panel
    Friend WithEvents pnlTop As Panel
    Friend WithEvents pnlline As Panel
    Friend WithEvents pnlbottom As Panel
    Friend WithEvents lblFolder As Label
    Friend WithEvents ProgressBarBackup As ProgressBar
    Private WithEvents lblConProcess As Label
    Private WithEvents lblnext As Label
    Private WithEvents lblCancel As Label
    Friend WithEvents TimerDelay As Timer
End Class
