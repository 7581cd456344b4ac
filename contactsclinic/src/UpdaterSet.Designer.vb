Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdaterSet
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpdaterSet))
        Me.lblcustom = New System.Windows.Forms.Label()
        Me.dgvFields = New System.Windows.Forms.DataGridView()
        Me.dgvUpdater = New System.Windows.Forms.DataGridView()
        Me.mnucontactdet = New System.Windows.Forms.MenuStrip()
        Me.mnucontactdetails = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnok = New System.Windows.Forms.Label()
        Me.btncancel = New System.Windows.Forms.Label()
        Me.lblCancel = New System.Windows.Forms.Button()
        Me.lblok = New System.Windows.Forms.Button()
        CType(Me.dgvFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvUpdater, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblcustom
        '
        Me.lblcustom.CausesValidation = False
        Me.lblcustom.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblcustom.Location = New System.Drawing.Point(18, 0)
        Me.lblcustom.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcustom.Name = "lblcustom"
        Me.lblcustom.Size = New System.Drawing.Size(630, 49)
        Me.lblcustom.TabIndex = 2
        Me.lblcustom.Text = "Customize Contacts Fields to your desired Field name/Language:"
        Me.lblcustom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dgvFields
        '
        Me.dgvFields.BackgroundColor = System.Drawing.Color.White
        Me.dgvFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFields.GridColor = System.Drawing.Color.White
        Me.dgvFields.Location = New System.Drawing.Point(324, 341)
        Me.dgvFields.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvFields.Name = "dgvFields"
        Me.dgvFields.Size = New System.Drawing.Size(88, 35)
        Me.dgvFields.TabIndex = 3
        Me.dgvFields.Visible = False
        '
        'dgvUpdater
        '
        Me.dgvUpdater.AllowUserToAddRows = False
        Me.dgvUpdater.AllowUserToDeleteRows = False
        Me.dgvUpdater.AllowUserToResizeColumns = False
        Me.dgvUpdater.AllowUserToResizeRows = False
        Me.dgvUpdater.BackgroundColor = System.Drawing.Color.White
        Me.dgvUpdater.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvUpdater.GridColor = System.Drawing.Color.DimGray
        Me.dgvUpdater.Location = New System.Drawing.Point(18, 57)
        Me.dgvUpdater.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvUpdater.Name = "dgvUpdater"
        Me.dgvUpdater.RowHeadersVisible = False
        Me.dgvUpdater.Size = New System.Drawing.Size(615, 274)
        Me.dgvUpdater.TabIndex = 4
        '
        'mnucontactdet
        '
        Me.mnucontactdet.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnucontactdet.Location = New System.Drawing.Point(0, 0)
        Me.mnucontactdet.Name = "mnucontactdet"
        Me.mnucontactdet.Padding = New System.Windows.Forms.Padding(9, 3, 0, 3)
        Me.mnucontactdet.Size = New System.Drawing.Size(648, 24)
        Me.mnucontactdet.TabIndex = 5
        Me.mnucontactdet.Text = "MenuStrip1"
        '
        'mnucontactdetails
        '
        Me.mnucontactdetails.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.mnucontactdetails.Name = "mnucontactdetails"
        Me.mnucontactdetails.Size = New System.Drawing.Size(61, 4)
        '
        'btnok
        '
        Me.btnok.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnok.Image = My.Resources.Resources.arrow_1_
        Me.btnok.Location = New System.Drawing.Point(441, 352)
        Me.btnok.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(32, 35)
        Me.btnok.TabIndex = 6
        '
        'btncancel
        '
        Me.btncancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btncancel.Image = My.Resources.Resources.arrow_1_
        Me.btncancel.Location = New System.Drawing.Point(528, 352)
        Me.btncancel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btncancel.Name = "btncancel"
        Me.btncancel.Size = New System.Drawing.Size(32, 35)
        Me.btncancel.TabIndex = 7
        '
        'lblCancel
        '
        Me.lblCancel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCancel.Location = New System.Drawing.Point(558, 352)
        Me.lblCancel.Name = "lblCancel"
        Me.lblCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCancel.Size = New System.Drawing.Size(75, 32)
        Me.lblCancel.TabIndex = 61
        Me.lblCancel.Text = "Cancel"
        Me.lblCancel.UseVisualStyleBackColor = True
        '
        'lblok
        '
        Me.lblok.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblok.Location = New System.Drawing.Point(469, 352)
        Me.lblok.Name = "lblok"
        Me.lblok.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblok.Size = New System.Drawing.Size(56, 32)
        Me.lblok.TabIndex = 62
        Me.lblok.Text = "Ok"
        Me.lblok.UseVisualStyleBackColor = True
        '
        'UpdaterSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 402)
        Me.Controls.Add(Me.lblok)
        Me.Controls.Add(Me.lblCancel)
        Me.Controls.Add(Me.btncancel)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.dgvUpdater)
        Me.Controls.Add(Me.dgvFields)
        Me.Controls.Add(Me.lblcustom)
        Me.Controls.Add(Me.mnucontactdet)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnucontactdet
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdaterSet"
        Me.ShowInTaskbar = False
        Me.Text = "UpdaterOptions-ContactClinic"
        CType(Me.dgvFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvUpdater, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblcustom As Label
    Friend WithEvents dgvFields As DataGridView
    Friend WithEvents dgvUpdater As DataGridView
    Friend WithEvents mnucontactdet As MenuStrip
    Friend WithEvents mnucontactdetails As ContextMenuStrip
    Friend WithEvents btnok As Label
    Friend WithEvents btncancel As Label
    Friend WithEvents lblCancel As Button
    Friend WithEvents lblok As Button
End Class
