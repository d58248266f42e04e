<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TAGRegisterScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdBuyNow As System.Windows.Forms.Button
    Friend WithEvents lblFillInTheBlanks As System.Windows.Forms.Label
    Friend WithEvents cmdRegisterDemo As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdRegister As System.Windows.Forms.Button
    Friend WithEvents lblLicenseKey As System.Windows.Forms.Label
    Friend WithEvents codeEntryControl As Desaware.MachineLicense20.CodeEntryControl
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Friend WithEvents lblZipCode As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents lblCity As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdBuyNow = New System.Windows.Forms.Button
        Me.lblFillInTheBlanks = New System.Windows.Forms.Label
        Me.cmdRegisterDemo = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.lblLicenseKey = New System.Windows.Forms.Label
        Me.codeEntryControl = New Desaware.MachineLicense20.CodeEntryControl
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.lblPhone = New System.Windows.Forms.Label
        Me.txtCountry = New System.Windows.Forms.TextBox
        Me.lblCountry = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.lblCompany = New System.Windows.Forms.Label
        Me.txtZipCode = New System.Windows.Forms.TextBox
        Me.lblZipCode = New System.Windows.Forms.Label
        Me.txtLastName = New System.Windows.Forms.TextBox
        Me.lblLastName = New System.Windows.Forms.Label
        Me.txtState = New System.Windows.Forms.TextBox
        Me.lblState = New System.Windows.Forms.Label
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.lblCity = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.lblAddress = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdBuyNow
        '
        Me.cmdBuyNow.Location = New System.Drawing.Point(113, 413)
        Me.cmdBuyNow.Name = "cmdBuyNow"
        Me.cmdBuyNow.Size = New System.Drawing.Size(88, 23)
        Me.cmdBuyNow.TabIndex = 75
        Me.cmdBuyNow.Text = "Buy License"
        '
        'lblFillInTheBlanks
        '
        Me.lblFillInTheBlanks.BackColor = System.Drawing.Color.Transparent
        Me.lblFillInTheBlanks.Location = New System.Drawing.Point(21, 9)
        Me.lblFillInTheBlanks.Name = "lblFillInTheBlanks"
        Me.lblFillInTheBlanks.Size = New System.Drawing.Size(371, 38)
        Me.lblFillInTheBlanks.TabIndex = 78
        Me.lblFillInTheBlanks.Text = "Please provide identification information - bold fields are required."
        '
        'cmdRegisterDemo
        '
        Me.cmdRegisterDemo.Location = New System.Drawing.Point(213, 413)
        Me.cmdRegisterDemo.Name = "cmdRegisterDemo"
        Me.cmdRegisterDemo.Size = New System.Drawing.Size(88, 23)
        Me.cmdRegisterDemo.TabIndex = 76
        Me.cmdRegisterDemo.Text = "Register Trial"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(313, 413)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 23)
        Me.cmdCancel.TabIndex = 77
        Me.cmdCancel.Text = "Close"
        '
        'cmdRegister
        '
        Me.cmdRegister.Location = New System.Drawing.Point(12, 413)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(88, 23)
        Me.cmdRegister.TabIndex = 74
        Me.cmdRegister.Text = "Licence Retail"
        '
        'lblLicenseKey
        '
        Me.lblLicenseKey.BackColor = System.Drawing.Color.Transparent
        Me.lblLicenseKey.Location = New System.Drawing.Point(21, 362)
        Me.lblLicenseKey.Name = "lblLicenseKey"
        Me.lblLicenseKey.Size = New System.Drawing.Size(340, 16)
        Me.lblLicenseKey.TabIndex = 72
        Me.lblLicenseKey.Text = "Enter the registration code (leave blank for trial version)"
        '
        'codeEntryControl
        '
        Me.codeEntryControl.BackColor = System.Drawing.Color.Transparent
        Me.codeEntryControl.License = Nothing
        Me.codeEntryControl.Location = New System.Drawing.Point(33, 385)
        Me.codeEntryControl.Name = "codeEntryControl"
        Me.codeEntryControl.Size = New System.Drawing.Size(353, 20)
        Me.codeEntryControl.TabIndex = 73
        Me.codeEntryControl.ToolTip = Nothing
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.LightYellow
        Me.txtEmail.Location = New System.Drawing.Point(141, 301)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(192, 20)
        Me.txtEmail.TabIndex = 71
        '
        'lblEmail
        '
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(17, 305)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(120, 16)
        Me.lblEmail.TabIndex = 70
        Me.lblEmail.Text = "Email"
        Me.lblEmail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPhone
        '
        Me.txtPhone.BackColor = System.Drawing.Color.LightYellow
        Me.txtPhone.Location = New System.Drawing.Point(141, 273)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(192, 20)
        Me.txtPhone.TabIndex = 69
        '
        'lblPhone
        '
        Me.lblPhone.BackColor = System.Drawing.Color.Transparent
        Me.lblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhone.Location = New System.Drawing.Point(17, 277)
        Me.lblPhone.Name = "lblPhone"
        Me.lblPhone.Size = New System.Drawing.Size(120, 16)
        Me.lblPhone.TabIndex = 68
        Me.lblPhone.Text = "Phone"
        Me.lblPhone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(141, 245)
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(192, 20)
        Me.txtCountry.TabIndex = 67
        '
        'lblCountry
        '
        Me.lblCountry.BackColor = System.Drawing.Color.Transparent
        Me.lblCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountry.Location = New System.Drawing.Point(17, 249)
        Me.lblCountry.Name = "lblCountry"
        Me.lblCountry.Size = New System.Drawing.Size(120, 16)
        Me.lblCountry.TabIndex = 66
        Me.lblCountry.Text = "Country"
        Me.lblCountry.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(141, 105)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(192, 20)
        Me.txtCompany.TabIndex = 57
        '
        'lblCompany
        '
        Me.lblCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblCompany.Location = New System.Drawing.Point(17, 109)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(120, 16)
        Me.lblCompany.TabIndex = 56
        Me.lblCompany.Text = "Company"
        Me.lblCompany.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(141, 217)
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(192, 20)
        Me.txtZipCode.TabIndex = 65
        '
        'lblZipCode
        '
        Me.lblZipCode.BackColor = System.Drawing.Color.Transparent
        Me.lblZipCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZipCode.Location = New System.Drawing.Point(17, 221)
        Me.lblZipCode.Name = "lblZipCode"
        Me.lblZipCode.Size = New System.Drawing.Size(120, 16)
        Me.lblZipCode.TabIndex = 64
        Me.lblZipCode.Text = "ZIP / Postal Code"
        Me.lblZipCode.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtLastName
        '
        Me.txtLastName.BackColor = System.Drawing.Color.LightYellow
        Me.txtLastName.Location = New System.Drawing.Point(141, 76)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(192, 20)
        Me.txtLastName.TabIndex = 55
        '
        'lblLastName
        '
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastName.Location = New System.Drawing.Point(17, 80)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(120, 16)
        Me.lblLastName.TabIndex = 54
        Me.lblLastName.Text = "Last Name"
        Me.lblLastName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(141, 189)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(192, 20)
        Me.txtState.TabIndex = 63
        '
        'lblState
        '
        Me.lblState.BackColor = System.Drawing.Color.Transparent
        Me.lblState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblState.Location = New System.Drawing.Point(17, 193)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(120, 16)
        Me.lblState.TabIndex = 62
        Me.lblState.Text = "State/Province"
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(141, 161)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(192, 20)
        Me.txtCity.TabIndex = 61
        '
        'lblCity
        '
        Me.lblCity.BackColor = System.Drawing.Color.Transparent
        Me.lblCity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCity.Location = New System.Drawing.Point(17, 165)
        Me.lblCity.Name = "lblCity"
        Me.lblCity.Size = New System.Drawing.Size(120, 16)
        Me.lblCity.TabIndex = 60
        Me.lblCity.Text = "City"
        Me.lblCity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(141, 133)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(192, 20)
        Me.txtAddress.TabIndex = 59
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Location = New System.Drawing.Point(17, 137)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(120, 16)
        Me.lblAddress.TabIndex = 58
        Me.lblAddress.Text = "Address"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFirstName
        '
        Me.txtFirstName.BackColor = System.Drawing.Color.LightYellow
        Me.txtFirstName.Location = New System.Drawing.Point(141, 50)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(192, 20)
        Me.txtFirstName.TabIndex = 53
        '
        'lblFirstName
        '
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstName.Location = New System.Drawing.Point(17, 54)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(120, 16)
        Me.lblFirstName.TabIndex = 52
        Me.lblFirstName.Text = "First Name"
        Me.lblFirstName.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TAGRegisterScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = My.Resources.Resources.BuyNowBkgrd1
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(413, 445)
        Me.Controls.Add(Me.cmdBuyNow)
        Me.Controls.Add(Me.lblFillInTheBlanks)
        Me.Controls.Add(Me.cmdRegisterDemo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdRegister)
        Me.Controls.Add(Me.lblLicenseKey)
        Me.Controls.Add(Me.codeEntryControl)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtPhone)
        Me.Controls.Add(Me.lblPhone)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.lblCountry)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.lblCompany)
        Me.Controls.Add(Me.txtZipCode)
        Me.Controls.Add(Me.lblZipCode)
        Me.Controls.Add(Me.txtLastName)
        Me.Controls.Add(Me.lblLastName)
        Me.Controls.Add(Me.txtState)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.txtCity)
        Me.Controls.Add(Me.lblCity)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.lblFirstName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "TAGRegisterScreen"
        Me.Text = "Registration Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
