<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorDialog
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
    Private Sub InitializeComponent()
        Me.colorPanel = New System.Windows.Forms.Panel()
        Me.labelRed = New System.Windows.Forms.Label()
        Me.labelGreen = New System.Windows.Forms.Label()
        Me.labelBlue = New System.Windows.Forms.Label()
        Me.lblApply = New System.Windows.Forms.Label()
        Me.lblTransparent = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.textBoxRed = New contactsclinic.FlatTextBox()
        Me.textBoxGreen = New contactsclinic.FlatTextBox()
        Me.textBoxBlue = New contactsclinic.FlatTextBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'colorPanel
        '
        Me.colorPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.colorPanel.Location = New System.Drawing.Point(235, 33)
        Me.colorPanel.Name = "colorPanel"
        Me.colorPanel.Size = New System.Drawing.Size(33, 23)
        Me.colorPanel.TabIndex = 1
        '
        'labelRed
        '
        Me.labelRed.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.labelRed.Location = New System.Drawing.Point(217, 68)
        Me.labelRed.Name = "labelRed"
        Me.labelRed.Size = New System.Drawing.Size(35, 18)
        Me.labelRed.TabIndex = 4
        Me.labelRed.Text = "Red"
        '
        'labelGreen
        '
        Me.labelGreen.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.labelGreen.Location = New System.Drawing.Point(215, 96)
        Me.labelGreen.Name = "labelGreen"
        Me.labelGreen.Size = New System.Drawing.Size(38, 18)
        Me.labelGreen.TabIndex = 5
        Me.labelGreen.Text = "Green"
        '
        'labelBlue
        '
        Me.labelBlue.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.labelBlue.Location = New System.Drawing.Point(217, 121)
        Me.labelBlue.Name = "labelBlue"
        Me.labelBlue.Size = New System.Drawing.Size(35, 18)
        Me.labelBlue.TabIndex = 6
        Me.labelBlue.Text = "Blue"
        '
        'lblApply
        '
        Me.lblApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblApply.AutoSize = True
        Me.lblApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.lblApply.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblApply.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblApply.ForeColor = System.Drawing.Color.White
        Me.lblApply.Location = New System.Drawing.Point(3, 0)
        Me.lblApply.Name = "lblApply"
        Me.lblApply.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.lblApply.Size = New System.Drawing.Size(51, 23)
        Me.lblApply.TabIndex = 42
        Me.lblApply.Text = "Apply"
        Me.lblApply.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTransparent
        '
        Me.lblTransparent.AutoSize = True
        Me.lblTransparent.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.lblTransparent.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblTransparent.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransparent.Location = New System.Drawing.Point(206, 4)
        Me.lblTransparent.Name = "lblTransparent"
        Me.lblTransparent.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.lblTransparent.Size = New System.Drawing.Size(87, 23)
        Me.lblTransparent.TabIndex = 43
        Me.lblTransparent.Text = "Transparent"
        Me.lblTransparent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCancel
        '
        Me.lblCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCancel.AutoSize = True
        Me.lblCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.lblCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblCancel.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(60, 0)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.Padding = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.lblCancel.Size = New System.Drawing.Size(56, 23)
        Me.lblCancel.TabIndex = 44
        Me.lblCancel.Text = "Cancel"
        Me.lblCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.lblApply, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(175, 161)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(119, 23)
        Me.TableLayoutPanel1.TabIndex = 45
        '
        'textBoxRed
        '
        Me.textBoxRed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textBoxRed.BackColor = System.Drawing.Color.LightGray
        Me.textBoxRed.FlatPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textBoxRed.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxRed.ForeColor = System.Drawing.SystemColors.GrayText
        Me.textBoxRed.Location = New System.Drawing.Point(253, 66)
        Me.textBoxRed.Margin = New System.Windows.Forms.Padding(0)
        Me.textBoxRed.Name = "textBoxRed"
        Me.textBoxRed.Padding = New System.Windows.Forms.Padding(1)
        Me.textBoxRed.ReadOnly = False
        Me.textBoxRed.Size = New System.Drawing.Size(33, 20)
        Me.textBoxRed.TabIndex = 3
        Me.textBoxRed.WaterMarkText = ""
        '
        'textBoxGreen
        '
        Me.textBoxGreen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textBoxGreen.BackColor = System.Drawing.Color.LightGray
        Me.textBoxGreen.FlatPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textBoxGreen.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxGreen.ForeColor = System.Drawing.SystemColors.GrayText
        Me.textBoxGreen.Location = New System.Drawing.Point(253, 92)
        Me.textBoxGreen.Margin = New System.Windows.Forms.Padding(0)
        Me.textBoxGreen.Name = "textBoxGreen"
        Me.textBoxGreen.Padding = New System.Windows.Forms.Padding(1)
        Me.textBoxGreen.ReadOnly = False
        Me.textBoxGreen.Size = New System.Drawing.Size(33, 20)
        Me.textBoxGreen.TabIndex = 46
        Me.textBoxGreen.WaterMarkText = ""
        '
        'textBoxBlue
        '
        Me.textBoxBlue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textBoxBlue.BackColor = System.Drawing.Color.LightGray
        Me.textBoxBlue.FlatPasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.textBoxBlue.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textBoxBlue.ForeColor = System.Drawing.SystemColors.GrayText
        Me.textBoxBlue.Location = New System.Drawing.Point(253, 119)
        Me.textBoxBlue.Margin = New System.Windows.Forms.Padding(0)
        Me.textBoxBlue.Name = "textBoxBlue"
        Me.textBoxBlue.Padding = New System.Windows.Forms.Padding(1)
        Me.textBoxBlue.ReadOnly = False
        Me.textBoxBlue.Size = New System.Drawing.Size(33, 20)
        Me.textBoxBlue.TabIndex = 47
        Me.textBoxBlue.WaterMarkText = ""
        '
        'ColorDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(292, 185)
        Me.Controls.Add(Me.textBoxBlue)
        Me.Controls.Add(Me.textBoxGreen)
        Me.Controls.Add(Me.textBoxRed)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lblTransparent)
        Me.Controls.Add(Me.labelBlue)
        Me.Controls.Add(Me.labelGreen)
        Me.Controls.Add(Me.labelRed)
        Me.Controls.Add(Me.colorPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ColorDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Color picker"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private colorPanel As System.Windows.Forms.Panel
    Private labelRed As System.Windows.Forms.Label
    Private labelGreen As System.Windows.Forms.Label
    Private labelBlue As System.Windows.Forms.Label
    Friend WithEvents lblApply As System.Windows.Forms.Label
    Friend WithEvents lblTransparent As System.Windows.Forms.Label
    Friend WithEvents lblCancel As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents textBoxRed As contactsclinic.FlatTextBox
    Friend WithEvents textBoxGreen As contactsclinic.FlatTextBox
    Friend WithEvents textBoxBlue As contactsclinic.FlatTextBox
End Class
