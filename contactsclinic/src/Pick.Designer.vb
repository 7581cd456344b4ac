<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Pick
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
        Me.trvFolders = New System.Windows.Forms.TreeView()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblOk = New System.Windows.Forms.Button()
        Me.lblCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'trvFolders
        '
        Me.trvFolders.Location = New System.Drawing.Point(18, 42)
        Me.trvFolders.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.trvFolders.Name = "trvFolders"
        Me.trvFolders.Size = New System.Drawing.Size(246, 339)
        Me.trvFolders.TabIndex = 18
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(18, 14)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(70, 20)
        Me.lblTitle.TabIndex = 19
        Me.lblTitle.Text = "Folders :"
        '
        'lblOk
        '
        Me.lblOk.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOk.Location = New System.Drawing.Point(279, 42)
        Me.lblOk.Name = "lblOk"
        Me.lblOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOk.Size = New System.Drawing.Size(76, 29)
        Me.lblOk.TabIndex = 59
        Me.lblOk.Text = "Ok"
        Me.lblOk.UseVisualStyleBackColor = True
        '
        'lblCancel
        '
        Me.lblCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(279, 94)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCancel.Size = New System.Drawing.Size(76, 29)
        Me.lblCancel.TabIndex = 60
        Me.lblCancel.Text = "Cancel"
        Me.lblCancel.UseVisualStyleBackColor = True
        '
        'Pick
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(387, 402)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.lblOk)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.trvFolders)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Pick"
        Me.Text = "Pick"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents trvFolders As TreeView
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblOk As Button
    Friend WithEvents lblCancel As Button
End Class
