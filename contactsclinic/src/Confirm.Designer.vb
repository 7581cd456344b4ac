<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Confirm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Confirm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkDontShow = New System.Windows.Forms.CheckBox()
        Me.lblYes = New System.Windows.Forms.Label()
        Me.lblNo = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Image = My.Resources.Resources.img
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.Location = New System.Drawing.Point(28, -2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 53)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "   "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Location = New System.Drawing.Point(77, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(307, 42)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Smart mix adds all the details to the latest created contact and delete other con" &
    "tacts."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(28, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(228, 18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Do you want to proceed now?"
        '
        'chkDontShow
        '
        Me.chkDontShow.AutoSize = True
        Me.chkDontShow.Location = New System.Drawing.Point(31, 83)
        Me.chkDontShow.Name = "chkDontShow"
        Me.chkDontShow.Size = New System.Drawing.Size(202, 17)
        Me.chkDontShow.TabIndex = 3
        Me.chkDontShow.Text = "Don't show this message in the future"
        Me.chkDontShow.UseVisualStyleBackColor = True
        '
        'lblYes
        '
        Me.lblYes.AccessibleRole = System.Windows.Forms.AccessibleRole.Cursor
        Me.lblYes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblYes.Location = New System.Drawing.Point(262, 83)
        Me.lblYes.Name = "lblYes"
        Me.lblYes.Size = New System.Drawing.Size(44, 17)
        Me.lblYes.TabIndex = 4
        Me.lblYes.Text = "Yes"
        Me.lblYes.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNo
        '
        Me.lblNo.AccessibleRole = System.Windows.Forms.AccessibleRole.Cursor
        Me.lblNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNo.Location = New System.Drawing.Point(329, 83)
        Me.lblNo.Name = "lblNo"
        Me.lblNo.Size = New System.Drawing.Size(44, 17)
        Me.lblNo.TabIndex = 5
        Me.lblNo.Text = "No"
        Me.lblNo.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Confirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 122)
        Me.Controls.Add(Me.lblNo)
        Me.Controls.Add(Me.lblYes)
        Me.Controls.Add(Me.chkDontShow)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Confirm"
        Me.Text = "Confirm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkDontShow As CheckBox
    Friend WithEvents lblYes As Label
    Friend WithEvents lblNo As Label
End Class
