<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Update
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Update))
        Me.lblhFName = New System.Windows.Forms.Label()
        Me.txtFname = New System.Windows.Forms.TextBox()
        Me.lblhMName = New System.Windows.Forms.Label()
        Me.txtMName = New System.Windows.Forms.TextBox()
        Me.lbllastname = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.lblhJobTitle = New System.Windows.Forms.Label()
        Me.txtJobTitle = New System.Windows.Forms.TextBox()
        Me.lblhComp = New System.Windows.Forms.Label()
        Me.txtcomp = New System.Windows.Forms.TextBox()
        Me.lblhEAddr1 = New System.Windows.Forms.Label()
        Me.txtEAddr1 = New System.Windows.Forms.TextBox()
        Me.lblhEAddr2 = New System.Windows.Forms.Label()
        Me.txtEAddr2 = New System.Windows.Forms.TextBox()
        Me.lblhMobile = New System.Windows.Forms.Label()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.lblhWPage = New System.Windows.Forms.Label()
        Me.txtWPage = New System.Windows.Forms.TextBox()
        Me.lblUpdatee = New System.Windows.Forms.Label()
        Me.txtUnresolvedFolder = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.UpdateTab = New System.Windows.Forms.TabControl()
        Me.tbBusiness = New System.Windows.Forms.TabPage()
        Me.lblskip = New System.Windows.Forms.Button()
        Me.lblhBFax = New System.Windows.Forms.Label()
        Me.lblhBPhone = New System.Windows.Forms.Label()
        Me.txtBFax = New System.Windows.Forms.TextBox()
        Me.txtBPhone = New System.Windows.Forms.TextBox()
        Me.txtBZip = New System.Windows.Forms.TextBox()
        Me.lblhBZip = New System.Windows.Forms.Label()
        Me.cboBCountry = New System.Windows.Forms.ComboBox()
        Me.lblhBCountry = New System.Windows.Forms.Label()
        Me.txtBState = New System.Windows.Forms.TextBox()
        Me.lblhBState = New System.Windows.Forms.Label()
        Me.txtBCity = New System.Windows.Forms.TextBox()
        Me.lblhBCity = New System.Windows.Forms.Label()
        Me.txtBAddr = New System.Windows.Forms.TextBox()
        Me.lblhBAddr = New System.Windows.Forms.Label()
        Me.tbHome = New System.Windows.Forms.TabPage()
        Me.lblhHFax = New System.Windows.Forms.Label()
        Me.lblhHPhone = New System.Windows.Forms.Label()
        Me.txthFax = New System.Windows.Forms.TextBox()
        Me.txthPhone = New System.Windows.Forms.TextBox()
        Me.txthZip = New System.Windows.Forms.TextBox()
        Me.lblhHZip = New System.Windows.Forms.Label()
        Me.cbohCountry = New System.Windows.Forms.ComboBox()
        Me.lblhHCountry = New System.Windows.Forms.Label()
        Me.txthState = New System.Windows.Forms.TextBox()
        Me.lblhHState = New System.Windows.Forms.Label()
        Me.txthCity = New System.Windows.Forms.TextBox()
        Me.lblhHCity = New System.Windows.Forms.Label()
        Me.txthAddress = New System.Windows.Forms.TextBox()
        Me.lblhHAddress = New System.Windows.Forms.Label()
        Me.tbother = New System.Windows.Forms.TabPage()
        Me.lblhOFax = New System.Windows.Forms.Label()
        Me.lblhOPhone = New System.Windows.Forms.Label()
        Me.txtOFax = New System.Windows.Forms.TextBox()
        Me.txtOPhone = New System.Windows.Forms.TextBox()
        Me.txtOZip = New System.Windows.Forms.TextBox()
        Me.lblhOZip = New System.Windows.Forms.Label()
        Me.cboOCountry = New System.Windows.Forms.ComboBox()
        Me.lblhOCountry = New System.Windows.Forms.Label()
        Me.txtOState = New System.Windows.Forms.TextBox()
        Me.lblhOState = New System.Windows.Forms.Label()
        Me.txtOCity = New System.Windows.Forms.TextBox()
        Me.lblhOCity = New System.Windows.Forms.Label()
        Me.txtOAddr = New System.Windows.Forms.TextBox()
        Me.lblhOAddr = New System.Windows.Forms.Label()
        Me.lblupdate = New System.Windows.Forms.Button()
        Me.pnlTrial = New System.Windows.Forms.Panel()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.lblPurchase = New System.Windows.Forms.Label()
        Me.lbltrlMsg = New System.Windows.Forms.Label()
        Me.tmrDance = New System.Windows.Forms.Timer(Me.components)
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.btnUpdateall = New System.Windows.Forms.Label()
        Me.btnupdate = New System.Windows.Forms.Label()
        Me.btnskip = New System.Windows.Forms.Label()
        Me.lblupdateall = New System.Windows.Forms.Button()
        Me.UpdateTab.SuspendLayout()
        Me.tbBusiness.SuspendLayout()
        Me.tbHome.SuspendLayout()
        Me.tbother.SuspendLayout()
        Me.pnlTrial.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblhFName
        '
        Me.lblhFName.Location = New System.Drawing.Point(3, 74)
        Me.lblhFName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhFName.Name = "lblhFName"
        Me.lblhFName.Size = New System.Drawing.Size(102, 26)
        Me.lblhFName.TabIndex = 0
        Me.lblhFName.Text = "First Name :"
        '
        'txtFname
        '
        Me.txtFname.Location = New System.Drawing.Point(162, 69)
        Me.txtFname.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFname.Name = "txtFname"
        Me.txtFname.Size = New System.Drawing.Size(216, 26)
        Me.txtFname.TabIndex = 2
        '
        'lblhMName
        '
        Me.lblhMName.Location = New System.Drawing.Point(3, 115)
        Me.lblhMName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhMName.Name = "lblhMName"
        Me.lblhMName.Size = New System.Drawing.Size(118, 29)
        Me.lblhMName.TabIndex = 3
        Me.lblhMName.Text = "Middle Name :"
        '
        'txtMName
        '
        Me.txtMName.Location = New System.Drawing.Point(162, 109)
        Me.txtMName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMName.Name = "txtMName"
        Me.txtMName.Size = New System.Drawing.Size(216, 26)
        Me.txtMName.TabIndex = 4
        '
        'lbllastname
        '
        Me.lbllastname.Location = New System.Drawing.Point(3, 154)
        Me.lbllastname.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbllastname.Name = "lbllastname"
        Me.lbllastname.Size = New System.Drawing.Size(118, 29)
        Me.lbllastname.TabIndex = 5
        Me.lbllastname.Text = "Last Name :"
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(162, 149)
        Me.txtLName.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(216, 26)
        Me.txtLName.TabIndex = 6
        '
        'lblhJobTitle
        '
        Me.lblhJobTitle.Location = New System.Drawing.Point(3, 191)
        Me.lblhJobTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhJobTitle.Name = "lblhJobTitle"
        Me.lblhJobTitle.Size = New System.Drawing.Size(118, 29)
        Me.lblhJobTitle.TabIndex = 7
        Me.lblhJobTitle.Text = "Job Title :"
        '
        'txtJobTitle
        '
        Me.txtJobTitle.Location = New System.Drawing.Point(162, 189)
        Me.txtJobTitle.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtJobTitle.Name = "txtJobTitle"
        Me.txtJobTitle.Size = New System.Drawing.Size(216, 26)
        Me.txtJobTitle.TabIndex = 8
        '
        'lblhComp
        '
        Me.lblhComp.Location = New System.Drawing.Point(3, 231)
        Me.lblhComp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhComp.Name = "lblhComp"
        Me.lblhComp.Size = New System.Drawing.Size(150, 29)
        Me.lblhComp.TabIndex = 9
        Me.lblhComp.Text = "Company Name :"
        '
        'txtcomp
        '
        Me.txtcomp.Location = New System.Drawing.Point(162, 229)
        Me.txtcomp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtcomp.Name = "txtcomp"
        Me.txtcomp.Size = New System.Drawing.Size(216, 26)
        Me.txtcomp.TabIndex = 10
        '
        'lblhEAddr1
        '
        Me.lblhEAddr1.AutoEllipsis = True
        Me.lblhEAddr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhEAddr1.Location = New System.Drawing.Point(3, 274)
        Me.lblhEAddr1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhEAddr1.Name = "lblhEAddr1"
        Me.lblhEAddr1.Size = New System.Drawing.Size(156, 29)
        Me.lblhEAddr1.TabIndex = 11
        Me.lblhEAddr1.Text = "Email Address1 :"
        '
        'txtEAddr1
        '
        Me.txtEAddr1.Location = New System.Drawing.Point(162, 269)
        Me.txtEAddr1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEAddr1.Name = "txtEAddr1"
        Me.txtEAddr1.Size = New System.Drawing.Size(216, 26)
        Me.txtEAddr1.TabIndex = 12
        '
        'lblhEAddr2
        '
        Me.lblhEAddr2.AutoEllipsis = True
        Me.lblhEAddr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblhEAddr2.Location = New System.Drawing.Point(3, 311)
        Me.lblhEAddr2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhEAddr2.Name = "lblhEAddr2"
        Me.lblhEAddr2.Size = New System.Drawing.Size(156, 29)
        Me.lblhEAddr2.TabIndex = 13
        Me.lblhEAddr2.Text = "Email Address2 :"
        '
        'txtEAddr2
        '
        Me.txtEAddr2.Location = New System.Drawing.Point(162, 309)
        Me.txtEAddr2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtEAddr2.Name = "txtEAddr2"
        Me.txtEAddr2.Size = New System.Drawing.Size(216, 26)
        Me.txtEAddr2.TabIndex = 14
        '
        'lblhMobile
        '
        Me.lblhMobile.Location = New System.Drawing.Point(3, 354)
        Me.lblhMobile.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhMobile.Name = "lblhMobile"
        Me.lblhMobile.Size = New System.Drawing.Size(135, 29)
        Me.lblhMobile.TabIndex = 15
        Me.lblhMobile.Text = "Mobile :"
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(162, 352)
        Me.txtMobile.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(216, 26)
        Me.txtMobile.TabIndex = 16
        '
        'lblhWPage
        '
        Me.lblhWPage.Location = New System.Drawing.Point(3, 400)
        Me.lblhWPage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhWPage.Name = "lblhWPage"
        Me.lblhWPage.Size = New System.Drawing.Size(135, 29)
        Me.lblhWPage.TabIndex = 17
        Me.lblhWPage.Text = "Web Page :"
        '
        'txtWPage
        '
        Me.txtWPage.Location = New System.Drawing.Point(162, 392)
        Me.txtWPage.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtWPage.Name = "txtWPage"
        Me.txtWPage.Size = New System.Drawing.Size(216, 26)
        Me.txtWPage.TabIndex = 18
        '
        'lblUpdatee
        '
        Me.lblUpdatee.Location = New System.Drawing.Point(3, 438)
        Me.lblUpdatee.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblUpdatee.Name = "lblUpdatee"
        Me.lblUpdatee.Size = New System.Drawing.Size(135, 29)
        Me.lblUpdatee.TabIndex = 19
        Me.lblUpdatee.Text = "Update to :"
        '
        'txtUnresolvedFolder
        '
        Me.txtUnresolvedFolder.Location = New System.Drawing.Point(162, 432)
        Me.txtUnresolvedFolder.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtUnresolvedFolder.Name = "txtUnresolvedFolder"
        Me.txtUnresolvedFolder.Size = New System.Drawing.Size(169, 26)
        Me.txtUnresolvedFolder.TabIndex = 20
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(342, 432)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(37, 29)
        Me.btnBrowse.TabIndex = 21
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'UpdateTab
        '
        Me.UpdateTab.Controls.Add(Me.tbBusiness)
        Me.UpdateTab.Controls.Add(Me.tbHome)
        Me.UpdateTab.Controls.Add(Me.tbother)
        Me.UpdateTab.Location = New System.Drawing.Point(413, 69)
        Me.UpdateTab.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UpdateTab.Name = "UpdateTab"
        Me.UpdateTab.SelectedIndex = 0
        Me.UpdateTab.Size = New System.Drawing.Size(336, 354)
        Me.UpdateTab.TabIndex = 22
        '
        'tbBusiness
        '
        Me.tbBusiness.Controls.Add(Me.lblhBFax)
        Me.tbBusiness.Controls.Add(Me.lblhBPhone)
        Me.tbBusiness.Controls.Add(Me.txtBFax)
        Me.tbBusiness.Controls.Add(Me.txtBPhone)
        Me.tbBusiness.Controls.Add(Me.txtBZip)
        Me.tbBusiness.Controls.Add(Me.lblhBZip)
        Me.tbBusiness.Controls.Add(Me.cboBCountry)
        Me.tbBusiness.Controls.Add(Me.lblhBCountry)
        Me.tbBusiness.Controls.Add(Me.txtBState)
        Me.tbBusiness.Controls.Add(Me.lblhBState)
        Me.tbBusiness.Controls.Add(Me.txtBCity)
        Me.tbBusiness.Controls.Add(Me.lblhBCity)
        Me.tbBusiness.Controls.Add(Me.txtBAddr)
        Me.tbBusiness.Controls.Add(Me.lblhBAddr)
        Me.tbBusiness.Location = New System.Drawing.Point(4, 29)
        Me.tbBusiness.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbBusiness.Name = "tbBusiness"
        Me.tbBusiness.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbBusiness.Size = New System.Drawing.Size(328, 321)
        Me.tbBusiness.TabIndex = 0
        Me.tbBusiness.Text = "Business"
        Me.tbBusiness.UseVisualStyleBackColor = True
        '
        'lblskip
        '
        Me.lblskip.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblskip.Location = New System.Drawing.Point(684, 434)
        Me.lblskip.Name = "lblskip"
        Me.lblskip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblskip.Size = New System.Drawing.Size(63, 32)
        Me.lblskip.TabIndex = 60
        Me.lblskip.Text = "Skip"
        Me.lblskip.UseVisualStyleBackColor = True
        '
        'lblhBFax
        '
        Me.lblhBFax.Location = New System.Drawing.Point(8, 261)
        Me.lblhBFax.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhBFax.Name = "lblhBFax"
        Me.lblhBFax.Size = New System.Drawing.Size(84, 26)
        Me.lblhBFax.TabIndex = 15
        Me.lblhBFax.Text = "Fax :"
        '
        'lblhBPhone
        '
        Me.lblhBPhone.Location = New System.Drawing.Point(9, 218)
        Me.lblhBPhone.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhBPhone.Name = "lblhBPhone"
        Me.lblhBPhone.Size = New System.Drawing.Size(84, 26)
        Me.lblhBPhone.TabIndex = 14
        Me.lblhBPhone.Text = "Phone :"
        '
        'txtBFax
        '
        Me.txtBFax.Location = New System.Drawing.Point(100, 258)
        Me.txtBFax.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBFax.Name = "txtBFax"
        Me.txtBFax.Size = New System.Drawing.Size(211, 26)
        Me.txtBFax.TabIndex = 13
        '
        'txtBPhone
        '
        Me.txtBPhone.Location = New System.Drawing.Point(102, 218)
        Me.txtBPhone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBPhone.Name = "txtBPhone"
        Me.txtBPhone.Size = New System.Drawing.Size(211, 26)
        Me.txtBPhone.TabIndex = 12
        '
        'txtBZip
        '
        Me.txtBZip.Location = New System.Drawing.Point(100, 178)
        Me.txtBZip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBZip.Name = "txtBZip"
        Me.txtBZip.Size = New System.Drawing.Size(211, 26)
        Me.txtBZip.TabIndex = 11
        '
        'lblhBZip
        '
        Me.lblhBZip.Location = New System.Drawing.Point(9, 178)
        Me.lblhBZip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhBZip.Name = "lblhBZip"
        Me.lblhBZip.Size = New System.Drawing.Size(84, 26)
        Me.lblhBZip.TabIndex = 10
        Me.lblhBZip.Text = "Zip :"
        '
        'cboBCountry
        '
        Me.cboBCountry.FormattingEnabled = True
        Me.cboBCountry.Location = New System.Drawing.Point(102, 135)
        Me.cboBCountry.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboBCountry.Name = "cboBCountry"
        Me.cboBCountry.Size = New System.Drawing.Size(210, 28)
        Me.cboBCountry.TabIndex = 9
        '
        'lblhBCountry
        '
        Me.lblhBCountry.Location = New System.Drawing.Point(9, 140)
        Me.lblhBCountry.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhBCountry.Name = "lblhBCountry"
        Me.lblhBCountry.Size = New System.Drawing.Size(84, 26)
        Me.lblhBCountry.TabIndex = 8
        Me.lblhBCountry.Text = "Country :"
        '
        'txtBState
        '
        Me.txtBState.Location = New System.Drawing.Point(102, 95)
        Me.txtBState.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBState.Name = "txtBState"
        Me.txtBState.Size = New System.Drawing.Size(211, 26)
        Me.txtBState.TabIndex = 7
        '
        'lblhBState
        '
        Me.lblhBState.Location = New System.Drawing.Point(9, 100)
        Me.lblhBState.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhBState.Name = "lblhBState"
        Me.lblhBState.Size = New System.Drawing.Size(71, 26)
        Me.lblhBState.TabIndex = 6
        Me.lblhBState.Text = "State :"
        '
        'txtBCity
        '
        Me.txtBCity.Location = New System.Drawing.Point(102, 55)
        Me.txtBCity.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBCity.Name = "txtBCity"
        Me.txtBCity.Size = New System.Drawing.Size(211, 26)
        Me.txtBCity.TabIndex = 5
        '
        'lblhBCity
        '
        Me.lblhBCity.Location = New System.Drawing.Point(9, 54)
        Me.lblhBCity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhBCity.Name = "lblhBCity"
        Me.lblhBCity.Size = New System.Drawing.Size(71, 26)
        Me.lblhBCity.TabIndex = 4
        Me.lblhBCity.Text = "City :"
        '
        'txtBAddr
        '
        Me.txtBAddr.Location = New System.Drawing.Point(102, 15)
        Me.txtBAddr.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtBAddr.Name = "txtBAddr"
        Me.txtBAddr.Size = New System.Drawing.Size(211, 26)
        Me.txtBAddr.TabIndex = 3
        '
        'lblhBAddr
        '
        Me.lblhBAddr.Location = New System.Drawing.Point(4, 15)
        Me.lblhBAddr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhBAddr.Name = "lblhBAddr"
        Me.lblhBAddr.Size = New System.Drawing.Size(100, 26)
        Me.lblhBAddr.TabIndex = 1
        Me.lblhBAddr.Text = "Address :"
        '
        'tbHome
        '
        Me.tbHome.Controls.Add(Me.lblhHFax)
        Me.tbHome.Controls.Add(Me.lblhHPhone)
        Me.tbHome.Controls.Add(Me.txthFax)
        Me.tbHome.Controls.Add(Me.txthPhone)
        Me.tbHome.Controls.Add(Me.txthZip)
        Me.tbHome.Controls.Add(Me.lblhHZip)
        Me.tbHome.Controls.Add(Me.cbohCountry)
        Me.tbHome.Controls.Add(Me.lblhHCountry)
        Me.tbHome.Controls.Add(Me.txthState)
        Me.tbHome.Controls.Add(Me.lblhHState)
        Me.tbHome.Controls.Add(Me.txthCity)
        Me.tbHome.Controls.Add(Me.lblhHCity)
        Me.tbHome.Controls.Add(Me.txthAddress)
        Me.tbHome.Controls.Add(Me.lblhHAddress)
        Me.tbHome.Location = New System.Drawing.Point(4, 29)
        Me.tbHome.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbHome.Name = "tbHome"
        Me.tbHome.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbHome.Size = New System.Drawing.Size(328, 321)
        Me.tbHome.TabIndex = 1
        Me.tbHome.Text = "Home"
        Me.tbHome.UseVisualStyleBackColor = True
        '
        'lblhHFax
        '
        Me.lblhHFax.Location = New System.Drawing.Point(10, 268)
        Me.lblhHFax.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhHFax.Name = "lblhHFax"
        Me.lblhHFax.Size = New System.Drawing.Size(84, 26)
        Me.lblhHFax.TabIndex = 29
        Me.lblhHFax.Text = "Fax :"
        '
        'lblhHPhone
        '
        Me.lblhHPhone.Location = New System.Drawing.Point(12, 222)
        Me.lblhHPhone.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhHPhone.Name = "lblhHPhone"
        Me.lblhHPhone.Size = New System.Drawing.Size(84, 26)
        Me.lblhHPhone.TabIndex = 28
        Me.lblhHPhone.Text = "Phone :"
        '
        'txthFax
        '
        Me.txthFax.Location = New System.Drawing.Point(104, 262)
        Me.txthFax.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txthFax.Name = "txthFax"
        Me.txthFax.Size = New System.Drawing.Size(211, 26)
        Me.txthFax.TabIndex = 27
        '
        'txthPhone
        '
        Me.txthPhone.Location = New System.Drawing.Point(105, 222)
        Me.txthPhone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txthPhone.Name = "txthPhone"
        Me.txthPhone.Size = New System.Drawing.Size(211, 26)
        Me.txthPhone.TabIndex = 26
        '
        'txthZip
        '
        Me.txthZip.Location = New System.Drawing.Point(104, 182)
        Me.txthZip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txthZip.Name = "txthZip"
        Me.txthZip.Size = New System.Drawing.Size(211, 26)
        Me.txthZip.TabIndex = 25
        '
        'lblhHZip
        '
        Me.lblhHZip.Location = New System.Drawing.Point(12, 182)
        Me.lblhHZip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhHZip.Name = "lblhHZip"
        Me.lblhHZip.Size = New System.Drawing.Size(84, 26)
        Me.lblhHZip.TabIndex = 24
        Me.lblhHZip.Text = "Zip :"
        '
        'cbohCountry
        '
        Me.cbohCountry.FormattingEnabled = True
        Me.cbohCountry.Location = New System.Drawing.Point(105, 141)
        Me.cbohCountry.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbohCountry.Name = "cbohCountry"
        Me.cbohCountry.Size = New System.Drawing.Size(210, 28)
        Me.cbohCountry.TabIndex = 23
        '
        'lblhHCountry
        '
        Me.lblhHCountry.Location = New System.Drawing.Point(12, 146)
        Me.lblhHCountry.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhHCountry.Name = "lblhHCountry"
        Me.lblhHCountry.Size = New System.Drawing.Size(84, 26)
        Me.lblhHCountry.TabIndex = 22
        Me.lblhHCountry.Text = "Country :"
        '
        'txthState
        '
        Me.txthState.Location = New System.Drawing.Point(105, 101)
        Me.txthState.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txthState.Name = "txthState"
        Me.txthState.Size = New System.Drawing.Size(211, 26)
        Me.txthState.TabIndex = 21
        '
        'lblhHState
        '
        Me.lblhHState.Location = New System.Drawing.Point(12, 106)
        Me.lblhHState.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhHState.Name = "lblhHState"
        Me.lblhHState.Size = New System.Drawing.Size(71, 26)
        Me.lblhHState.TabIndex = 20
        Me.lblhHState.Text = "State :"
        '
        'txthCity
        '
        Me.txthCity.Location = New System.Drawing.Point(105, 61)
        Me.txthCity.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txthCity.Name = "txthCity"
        Me.txthCity.Size = New System.Drawing.Size(211, 26)
        Me.txthCity.TabIndex = 19
        '
        'lblhHCity
        '
        Me.lblhHCity.Location = New System.Drawing.Point(12, 60)
        Me.lblhHCity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhHCity.Name = "lblhHCity"
        Me.lblhHCity.Size = New System.Drawing.Size(71, 26)
        Me.lblhHCity.TabIndex = 18
        Me.lblhHCity.Text = "City :"
        '
        'txthAddress
        '
        Me.txthAddress.Location = New System.Drawing.Point(105, 21)
        Me.txthAddress.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txthAddress.Name = "txthAddress"
        Me.txthAddress.Size = New System.Drawing.Size(211, 26)
        Me.txthAddress.TabIndex = 17
        '
        'lblhHAddress
        '
        Me.lblhHAddress.Location = New System.Drawing.Point(8, 21)
        Me.lblhHAddress.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhHAddress.Name = "lblhHAddress"
        Me.lblhHAddress.Size = New System.Drawing.Size(100, 26)
        Me.lblhHAddress.TabIndex = 16
        Me.lblhHAddress.Text = "Address :"
        '
        'tbother
        '
        Me.tbother.Controls.Add(Me.lblhOFax)
        Me.tbother.Controls.Add(Me.lblhOPhone)
        Me.tbother.Controls.Add(Me.txtOFax)
        Me.tbother.Controls.Add(Me.txtOPhone)
        Me.tbother.Controls.Add(Me.txtOZip)
        Me.tbother.Controls.Add(Me.lblhOZip)
        Me.tbother.Controls.Add(Me.cboOCountry)
        Me.tbother.Controls.Add(Me.lblhOCountry)
        Me.tbother.Controls.Add(Me.txtOState)
        Me.tbother.Controls.Add(Me.lblhOState)
        Me.tbother.Controls.Add(Me.txtOCity)
        Me.tbother.Controls.Add(Me.lblhOCity)
        Me.tbother.Controls.Add(Me.txtOAddr)
        Me.tbother.Controls.Add(Me.lblhOAddr)
        Me.tbother.Location = New System.Drawing.Point(4, 29)
        Me.tbother.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tbother.Name = "tbother"
        Me.tbother.Size = New System.Drawing.Size(328, 321)
        Me.tbother.TabIndex = 2
        Me.tbother.Text = "Other"
        Me.tbother.UseVisualStyleBackColor = True
        '
        'lblhOFax
        '
        Me.lblhOFax.Location = New System.Drawing.Point(10, 268)
        Me.lblhOFax.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhOFax.Name = "lblhOFax"
        Me.lblhOFax.Size = New System.Drawing.Size(84, 26)
        Me.lblhOFax.TabIndex = 43
        Me.lblhOFax.Text = "Fax :"
        '
        'lblhOPhone
        '
        Me.lblhOPhone.Location = New System.Drawing.Point(12, 222)
        Me.lblhOPhone.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhOPhone.Name = "lblhOPhone"
        Me.lblhOPhone.Size = New System.Drawing.Size(84, 26)
        Me.lblhOPhone.TabIndex = 42
        Me.lblhOPhone.Text = "Phone :"
        '
        'txtOFax
        '
        Me.txtOFax.Location = New System.Drawing.Point(104, 262)
        Me.txtOFax.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOFax.Name = "txtOFax"
        Me.txtOFax.Size = New System.Drawing.Size(211, 26)
        Me.txtOFax.TabIndex = 41
        '
        'txtOPhone
        '
        Me.txtOPhone.Location = New System.Drawing.Point(105, 222)
        Me.txtOPhone.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOPhone.Name = "txtOPhone"
        Me.txtOPhone.Size = New System.Drawing.Size(211, 26)
        Me.txtOPhone.TabIndex = 40
        '
        'txtOZip
        '
        Me.txtOZip.Location = New System.Drawing.Point(104, 182)
        Me.txtOZip.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOZip.Name = "txtOZip"
        Me.txtOZip.Size = New System.Drawing.Size(211, 26)
        Me.txtOZip.TabIndex = 39
        '
        'lblhOZip
        '
        Me.lblhOZip.Location = New System.Drawing.Point(12, 182)
        Me.lblhOZip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhOZip.Name = "lblhOZip"
        Me.lblhOZip.Size = New System.Drawing.Size(84, 26)
        Me.lblhOZip.TabIndex = 38
        Me.lblhOZip.Text = "Zip :"
        '
        'cboOCountry
        '
        Me.cboOCountry.FormattingEnabled = True
        Me.cboOCountry.Location = New System.Drawing.Point(105, 141)
        Me.cboOCountry.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cboOCountry.Name = "cboOCountry"
        Me.cboOCountry.Size = New System.Drawing.Size(210, 28)
        Me.cboOCountry.TabIndex = 37
        '
        'lblhOCountry
        '
        Me.lblhOCountry.Location = New System.Drawing.Point(12, 146)
        Me.lblhOCountry.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhOCountry.Name = "lblhOCountry"
        Me.lblhOCountry.Size = New System.Drawing.Size(84, 26)
        Me.lblhOCountry.TabIndex = 36
        Me.lblhOCountry.Text = "Country :"
        '
        'txtOState
        '
        Me.txtOState.Location = New System.Drawing.Point(105, 101)
        Me.txtOState.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOState.Name = "txtOState"
        Me.txtOState.Size = New System.Drawing.Size(211, 26)
        Me.txtOState.TabIndex = 35
        '
        'lblhOState
        '
        Me.lblhOState.Location = New System.Drawing.Point(12, 106)
        Me.lblhOState.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhOState.Name = "lblhOState"
        Me.lblhOState.Size = New System.Drawing.Size(71, 26)
        Me.lblhOState.TabIndex = 34
        Me.lblhOState.Text = "State :"
        '
        'txtOCity
        '
        Me.txtOCity.Location = New System.Drawing.Point(105, 61)
        Me.txtOCity.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOCity.Name = "txtOCity"
        Me.txtOCity.Size = New System.Drawing.Size(211, 26)
        Me.txtOCity.TabIndex = 33
        '
        'lblhOCity
        '
        Me.lblhOCity.Location = New System.Drawing.Point(12, 60)
        Me.lblhOCity.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhOCity.Name = "lblhOCity"
        Me.lblhOCity.Size = New System.Drawing.Size(71, 26)
        Me.lblhOCity.TabIndex = 32
        Me.lblhOCity.Text = "City :"
        '
        'txtOAddr
        '
        Me.txtOAddr.Location = New System.Drawing.Point(105, 21)
        Me.txtOAddr.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtOAddr.Name = "txtOAddr"
        Me.txtOAddr.Size = New System.Drawing.Size(211, 26)
        Me.txtOAddr.TabIndex = 31
        '
        'lblhOAddr
        '
        Me.lblhOAddr.Location = New System.Drawing.Point(8, 21)
        Me.lblhOAddr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblhOAddr.Name = "lblhOAddr"
        Me.lblhOAddr.Size = New System.Drawing.Size(100, 26)
        Me.lblhOAddr.TabIndex = 30
        Me.lblhOAddr.Text = "Address :"
        '
        'lblupdate
        '
        Me.lblupdate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblupdate.Location = New System.Drawing.Point(575, 434)
        Me.lblupdate.Name = "lblupdate"
        Me.lblupdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblupdate.Size = New System.Drawing.Size(83, 32)
        Me.lblupdate.TabIndex = 59
        Me.lblupdate.Text = "Update"
        Me.lblupdate.UseVisualStyleBackColor = True
        '
        'pnlTrial
        '
        Me.pnlTrial.BackColor = System.Drawing.Color.DarkGray
        Me.pnlTrial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTrial.Controls.Add(Me.lblClose)
        Me.pnlTrial.Controls.Add(Me.lblPurchase)
        Me.pnlTrial.Controls.Add(Me.lbltrlMsg)
        Me.pnlTrial.Location = New System.Drawing.Point(108, 172)
        Me.pnlTrial.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.pnlTrial.Name = "pnlTrial"
        Me.pnlTrial.Size = New System.Drawing.Size(578, 83)
        Me.pnlTrial.TabIndex = 34
        Me.pnlTrial.Visible = False
        '
        'lblClose
        '
        Me.lblClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblClose.Location = New System.Drawing.Point(336, 59)
        Me.lblClose.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(94, 29)
        Me.lblClose.TabIndex = 2
        Me.lblClose.Text = "Close"
        '
        'lblPurchase
        '
        Me.lblPurchase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPurchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblPurchase.Location = New System.Drawing.Point(186, 59)
        Me.lblPurchase.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPurchase.Name = "lblPurchase"
        Me.lblPurchase.Size = New System.Drawing.Size(94, 29)
        Me.lblPurchase.TabIndex = 1
        Me.lblPurchase.Text = "Purchase"
        '
        'lbltrlMsg
        '
        Me.lbltrlMsg.Location = New System.Drawing.Point(30, 18)
        Me.lbltrlMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbltrlMsg.Name = "lbltrlMsg"
        Me.lbltrlMsg.Size = New System.Drawing.Size(532, 35)
        Me.lbltrlMsg.TabIndex = 0
        Me.lbltrlMsg.Text = "Only <> Emails can be added to the Outlook Contacts during Trial version"
        '
        'tmrDance
        '
        '
        'lblFolder
        '
        Me.lblFolder.BackColor = System.Drawing.Color.White
        Me.lblFolder.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.lblFolder.Location = New System.Drawing.Point(3, 0)
        Me.lblFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.lblFolder.Size = New System.Drawing.Size(762, 48)
        Me.lblFolder.TabIndex = 35
        Me.lblFolder.Text = "FolderName"
        Me.lblFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnUpdateall
        '
        Me.btnUpdateall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUpdateall.Image = My.Resources.Resources.arrow_1_
        Me.btnUpdateall.Location = New System.Drawing.Point(410, 436)
        Me.btnUpdateall.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnUpdateall.Name = "btnUpdateall"
        Me.btnUpdateall.Size = New System.Drawing.Size(32, 28)
        Me.btnUpdateall.TabIndex = 47
        '
        'btnupdate
        '
        Me.btnupdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnupdate.Image = My.Resources.Resources.arrow_1_
        Me.btnupdate.Location = New System.Drawing.Point(547, 436)
        Me.btnupdate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnupdate.Name = "btnupdate"
        Me.btnupdate.Size = New System.Drawing.Size(32, 28)
        Me.btnupdate.TabIndex = 48
        '
        'btnskip
        '
        Me.btnskip.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnskip.Image = My.Resources.Resources.arrow_1_
        Me.btnskip.Location = New System.Drawing.Point(655, 436)
        Me.btnskip.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnskip.Name = "btnskip"
        Me.btnskip.Size = New System.Drawing.Size(32, 28)
        Me.btnskip.TabIndex = 49
        '
        'lblupdateall
        '
        Me.lblupdateall.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblupdateall.Location = New System.Drawing.Point(437, 434)
        Me.lblupdateall.Name = "lblupdateall"
        Me.lblupdateall.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblupdateall.Size = New System.Drawing.Size(115, 32)
        Me.lblupdateall.TabIndex = 58
        Me.lblupdateall.Text = "Update All"
        Me.lblupdateall.UseVisualStyleBackColor = True
        '
        'Update
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 479)
        Me.Controls.Add(Me.lblskip)
        Me.Controls.Add(Me.lblupdate)
        Me.Controls.Add(Me.lblupdateall)
        Me.Controls.Add(Me.btnskip)
        Me.Controls.Add(Me.btnupdate)
        Me.Controls.Add(Me.btnUpdateall)
        Me.Controls.Add(Me.pnlTrial)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.UpdateTab)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtUnresolvedFolder)
        Me.Controls.Add(Me.lblUpdatee)
        Me.Controls.Add(Me.txtWPage)
        Me.Controls.Add(Me.lblhWPage)
        Me.Controls.Add(Me.txtMobile)
        Me.Controls.Add(Me.lblhMobile)
        Me.Controls.Add(Me.txtEAddr2)
        Me.Controls.Add(Me.lblhEAddr2)
        Me.Controls.Add(Me.txtEAddr1)
        Me.Controls.Add(Me.lblhEAddr1)
        Me.Controls.Add(Me.txtcomp)
        Me.Controls.Add(Me.lblhComp)
        Me.Controls.Add(Me.txtJobTitle)
        Me.Controls.Add(Me.lblhJobTitle)
        Me.Controls.Add(Me.txtLName)
        Me.Controls.Add(Me.lbllastname)
        Me.Controls.Add(Me.txtMName)
        Me.Controls.Add(Me.lblhMName)
        Me.Controls.Add(Me.txtFname)
        Me.Controls.Add(Me.lblhFName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Update"
        Me.Text = "Contacts Update - ContactsClinic"
        Me.UpdateTab.ResumeLayout(False)
        Me.tbBusiness.ResumeLayout(False)
        Me.tbBusiness.PerformLayout()
        Me.tbHome.ResumeLayout(False)
        Me.tbHome.PerformLayout()
        Me.tbother.ResumeLayout(False)
        Me.tbother.PerformLayout()
        Me.pnlTrial.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblhFName As System.Windows.Forms.Label
    Friend WithEvents txtFname As System.Windows.Forms.TextBox
    Friend WithEvents lblhMName As System.Windows.Forms.Label
    Friend WithEvents txtMName As System.Windows.Forms.TextBox
    Friend WithEvents lbllastname As System.Windows.Forms.Label
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents lblhJobTitle As System.Windows.Forms.Label
    Friend WithEvents txtJobTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblhComp As System.Windows.Forms.Label
    Friend WithEvents txtcomp As System.Windows.Forms.TextBox
    Friend WithEvents lblhEAddr1 As System.Windows.Forms.Label
    Friend WithEvents txtEAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents lblhEAddr2 As System.Windows.Forms.Label
    Friend WithEvents txtEAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents lblhMobile As System.Windows.Forms.Label
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents lblhWPage As System.Windows.Forms.Label
    Friend WithEvents txtWPage As System.Windows.Forms.TextBox
    Friend WithEvents lblUpdatee As System.Windows.Forms.Label
    Friend WithEvents txtUnresolvedFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents UpdateTab As System.Windows.Forms.TabControl
    Friend WithEvents tbBusiness As System.Windows.Forms.TabPage
    Friend WithEvents txtBZip As System.Windows.Forms.TextBox
    Friend WithEvents lblhBZip As System.Windows.Forms.Label
    Friend WithEvents cboBCountry As System.Windows.Forms.ComboBox
    Friend WithEvents lblhBCountry As System.Windows.Forms.Label
    Friend WithEvents txtBState As System.Windows.Forms.TextBox
    Friend WithEvents lblhBState As System.Windows.Forms.Label
    Friend WithEvents txtBCity As System.Windows.Forms.TextBox
    Friend WithEvents lblhBCity As System.Windows.Forms.Label
    Friend WithEvents txtBAddr As System.Windows.Forms.TextBox
    Friend WithEvents lblhBAddr As System.Windows.Forms.Label
    Friend WithEvents tbHome As System.Windows.Forms.TabPage
    Friend WithEvents tbother As System.Windows.Forms.TabPage
    Friend WithEvents txtBFax As System.Windows.Forms.TextBox
    Friend WithEvents txtBPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblhBPhone As System.Windows.Forms.Label
    Friend WithEvents lblhBFax As System.Windows.Forms.Label
    Friend WithEvents lblhHFax As System.Windows.Forms.Label
    Friend WithEvents lblhHPhone As System.Windows.Forms.Label
    Friend WithEvents txthFax As System.Windows.Forms.TextBox
    Friend WithEvents txthPhone As System.Windows.Forms.TextBox
    Friend WithEvents txthZip As System.Windows.Forms.TextBox
    Friend WithEvents lblhHZip As System.Windows.Forms.Label
    Friend WithEvents cbohCountry As System.Windows.Forms.ComboBox
    Friend WithEvents lblhHCountry As System.Windows.Forms.Label
    Friend WithEvents txthState As System.Windows.Forms.TextBox
    Friend WithEvents lblhHState As System.Windows.Forms.Label
    Friend WithEvents txthCity As System.Windows.Forms.TextBox
    Friend WithEvents lblhHCity As System.Windows.Forms.Label
    Friend WithEvents txthAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblhHAddress As System.Windows.Forms.Label
    Friend WithEvents lblhOFax As System.Windows.Forms.Label
    Friend WithEvents lblhOPhone As System.Windows.Forms.Label
    Friend WithEvents txtOFax As System.Windows.Forms.TextBox
    Friend WithEvents txtOPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtOZip As System.Windows.Forms.TextBox
    Friend WithEvents lblhOZip As System.Windows.Forms.Label
    Friend WithEvents cboOCountry As System.Windows.Forms.ComboBox
    Friend WithEvents lblhOCountry As System.Windows.Forms.Label
    Friend WithEvents txtOState As System.Windows.Forms.TextBox
    Friend WithEvents lblhOState As System.Windows.Forms.Label
    Friend WithEvents txtOCity As System.Windows.Forms.TextBox
    Friend WithEvents lblhOCity As System.Windows.Forms.Label
    Friend WithEvents txtOAddr As System.Windows.Forms.TextBox
    Friend WithEvents lblhOAddr As System.Windows.Forms.Label
    Friend WithEvents pnlTrial As System.Windows.Forms.Panel
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents lblPurchase As System.Windows.Forms.Label
    Friend WithEvents lbltrlMsg As System.Windows.Forms.Label
    Friend WithEvents tmrDance As System.Windows.Forms.Timer
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents btnUpdateall As System.Windows.Forms.Label
    Friend WithEvents btnupdate As System.Windows.Forms.Label
    Friend WithEvents btnskip As System.Windows.Forms.Label
    Friend WithEvents lblupdateall As System.Windows.Forms.Button
    Friend WithEvents lblupdate As System.Windows.Forms.Button
    Friend WithEvents lblskip As System.Windows.Forms.Button
End Class
