<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SwipeProcess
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SwipeProcess))
        Me.pnltop = New System.Windows.Forms.Panel()
        Me.lblurl = New System.Windows.Forms.Label()
        Me.lblfolder = New System.Windows.Forms.Label()
        Me.lblProcessCaption = New System.Windows.Forms.Label()
        Me.lblstatus = New System.Windows.Forms.Label()
        Me.prbprog = New System.Windows.Forms.ProgressBar()
        Me.lblprocess = New System.Windows.Forms.Label()
        Me.btncancel = New System.Windows.Forms.Label()
        Me.tmrDelay = New System.Windows.Forms.Timer(Me.components)
        Me.lblnext = New System.Windows.Forms.Button()
        Me.pnltop.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnltop
        '
        Me.pnltop.BackColor = System.Drawing.Color.White
        Me.pnltop.Controls.Add(Me.lblurl)
        Me.pnltop.Controls.Add(Me.lblfolder)
        Me.pnltop.Controls.Add(Me.lblProcessCaption)
        Me.pnltop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnltop.Location = New System.Drawing.Point(0, 0)
        Me.pnltop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnltop.Name = "pnltop"
        Me.pnltop.Size = New System.Drawing.Size(598, 54)
        Me.pnltop.TabIndex = 1
        '
        'lblurl
        '
        Me.lblurl.AutoEllipsis = True
        Me.lblurl.Location = New System.Drawing.Point(159, 12)
        Me.lblurl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblurl.Name = "lblurl"
        Me.lblurl.Size = New System.Drawing.Size(422, 29)
        Me.lblurl.TabIndex = 2
        Me.lblurl.Visible = False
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
        Me.lblProcessCaption.Text = "Processing folder:"
        '
        'lblstatus
        '
        Me.lblstatus.Location = New System.Drawing.Point(18, 72)
        Me.lblstatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(536, 29)
        Me.lblstatus.TabIndex = 2
        Me.lblstatus.Text = "lblstatus"
        Me.lblstatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'prbprog
        '
        Me.prbprog.Location = New System.Drawing.Point(22, 123)
        Me.prbprog.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.prbprog.Maximum = 4275
        Me.prbprog.Name = "prbprog"
        Me.prbprog.Size = New System.Drawing.Size(531, 20)
        Me.prbprog.TabIndex = 3
        '
        'lblprocess
        '
        Me.lblprocess.Location = New System.Drawing.Point(22, 162)
        Me.lblprocess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblprocess.Name = "lblprocess"
        Me.lblprocess.Size = New System.Drawing.Size(531, 29)
        Me.lblprocess.TabIndex = 4
        Me.lblprocess.Text = "lblprocess"
        Me.lblprocess.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btncancel
        '
        Me.btncancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btncancel.Image = My.Resources.Resources.arrow_1_
        Me.btncancel.Location = New System.Drawing.Point(444, 202)
        Me.btncancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(32, 29)
        Me.btncancel.TabIndex = 6
        '
        'tmrDelay
        '
        Me.tmrDelay.Interval = 2000
        '
        'lblnext
        '
        Me.lblnext.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnext.Location = New System.Drawing.Point(474, 202)
        Me.lblnext.Name = "lblnext"
        Me.lblnext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblnext.Size = New System.Drawing.Size(80, 29)
        Me.lblnext.TabIndex = 56
        Me.lblnext.Text = "Cancel"
        Me.lblnext.UseVisualStyleBackColor = True
        '
        'SwipeProcess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 245)
        Me.Controls.Add(Me.lblnext)
        Me.Controls.Add(Me.btncancel)
        Me.Controls.Add(Me.lblprocess)
        Me.Controls.Add(Me.prbprog)
        Me.Controls.Add(Me.lblstatus)
        Me.Controls.Add(Me.pnltop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SwipeProcess"
        Me.Text = "SwipeProcess"
        Me.pnltop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnltop As Panel
    Friend WithEvents lblProcessCaption As Label
    Friend WithEvents lblstatus As Label
    Friend WithEvents prbprog As ProgressBar
    Friend WithEvents lblprocess As Label
    Friend WithEvents btncancel As Label
    Friend WithEvents tmrDelay As Timer
    Friend WithEvents lblfolder As Label
    Friend WithEvents lblurl As Label
    Friend WithEvents lblnext As Button
End Class
