Partial Class FamilyContactAddressView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.extBase = New TALMEBEX.Infrastructure.Control.WICExtender(Me.components)
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.bsBenefitFamily = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblAlternatePhoneOwner = New System.Windows.Forms.Label()
        Me.lblEmailAddress = New System.Windows.Forms.Label()
        Me.lblAlternatePhoneNumber = New System.Windows.Forms.Label()
        Me.lblHomePhoneNumber = New System.Windows.Forms.Label()
        Me.lblPhysicalAddress = New System.Windows.Forms.Label()
        Me.lblMailingAddress = New System.Windows.Forms.Label()
        Me.lblEndDateDataPhysical = New System.Windows.Forms.Label()
        Me.bsFamilyAddressPhysical = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblEndDatePhysical = New System.Windows.Forms.Label()
        Me.lblCountyPhysical = New System.Windows.Forms.Label()
        Me.txtAddressLine1Physical = New System.Windows.Forms.TextBox()
        Me.txtAddressLine2Physical = New System.Windows.Forms.TextBox()
        Me.txtApartmentPhysical = New System.Windows.Forms.TextBox()
        Me.lblZIPCodePhysical = New System.Windows.Forms.Label()
        Me.lblStatePhysical = New System.Windows.Forms.Label()
        Me.lblCityPhysical = New System.Windows.Forms.Label()
        Me.lblPOBoxPhysical = New System.Windows.Forms.Label()
        Me.lblApartmentPhysical = New System.Windows.Forms.Label()
        Me.lblAddressLine2Physical = New System.Windows.Forms.Label()
        Me.lblAddressLine1Physical = New System.Windows.Forms.Label()
        Me.lblZipCodePlus4Physical = New System.Windows.Forms.Label()
        Me.txtCityPhysical = New System.Windows.Forms.TextBox()
        Me.txtPOBoxPhysical = New System.Windows.Forms.TextBox()
        Me.txtAddressLine1Mailing = New System.Windows.Forms.TextBox()
        Me.bsFamilyAddressMailing = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtAddressLine2Mailing = New System.Windows.Forms.TextBox()
        Me.txtApartmentMailing = New System.Windows.Forms.TextBox()
        Me.lblZIPCodeMailing = New System.Windows.Forms.Label()
        Me.lblCountyMailing = New System.Windows.Forms.Label()
        Me.lblStateMailing = New System.Windows.Forms.Label()
        Me.lblCityMailing = New System.Windows.Forms.Label()
        Me.lblPOBoxMailing = New System.Windows.Forms.Label()
        Me.lblApartmentMailing = New System.Windows.Forms.Label()
        Me.lblAddressLine2Mailing = New System.Windows.Forms.Label()
        Me.lblAddressLine1Mailing = New System.Windows.Forms.Label()
        Me.lblZipCodePlus4Mailing = New System.Windows.Forms.Label()
        Me.txtCityMailing = New System.Windows.Forms.TextBox()
        Me.txtPOBoxMailing = New System.Windows.Forms.TextBox()
        Me.lblEndDateDataMailing = New System.Windows.Forms.Label()
        Me.lblEndDateMailing = New System.Windows.Forms.Label()
        Me.txtZipCodeMailing = New System.Windows.Forms.TextBox()
        Me.txtZipCodePhysical = New System.Windows.Forms.TextBox()
        Me.txtZipCodePlus4Physical = New System.Windows.Forms.TextBox()
        Me.txtZipCodePlus4Mailing = New System.Windows.Forms.TextBox()
        Me.lblProofOfAddress = New System.Windows.Forms.Label()
        Me.lblAffadavitReason = New System.Windows.Forms.Label()
        Me.AddressTopGroupBox = New System.Windows.Forms.GroupBox()
        Me.rdoAlternate = New TALMEBEX.Infrastructure.Control.YesNoType()
        Me.rdoPrimary = New TALMEBEX.Infrastructure.Control.YesNoType()
        Me.chkPrimaryCall = New TALMEBEX.Infrastructure.Control.ToggleCheckBox()
        Me.chkAlternateText = New TALMEBEX.Infrastructure.Control.ToggleCheckBox()
        Me.chkPrimaryText = New TALMEBEX.Infrastructure.Control.ToggleCheckBox()
        Me.chkAlternateCall = New TALMEBEX.Infrastructure.Control.ToggleCheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkDoNotSend = New System.Windows.Forms.CheckBox()
        Me.cboAltPhoneOwner = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.txtAltPhone = New System.Windows.Forms.MaskedTextBox()
        Me.txtHomePhone = New System.Windows.Forms.MaskedTextBox()
        Me.PhysicalAddressContainerControl = New System.Windows.Forms.ContainerControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkRefugee = New System.Windows.Forms.CheckBox()
        Me.chkHomeless = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cboCountyPhysical = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.cboStatePhysical = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.chkMigrant = New System.Windows.Forms.CheckBox()
        Me.addressNavigatorPhysical = New TALMEBEX.Infrastructure.Control.NavigatorUserControl()
        Me.MailingAddressContainerControl = New System.Windows.Forms.ContainerControl()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnEndDate = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cboCountyMailing = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.cboStateMailing = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.addressNavigatorMailing = New TALMEBEX.Infrastructure.Control.NavigatorUserControl()
        Me.hpHelp = New System.Windows.Forms.HelpProvider()
        Me.nvgResidency = New TALMEBEX.Infrastructure.Control.NavigatorUserControl()
        Me.bsResidency = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnSignature = New System.Windows.Forms.Button()
        Me.cboProofOfResidency = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.cboAffidavitReason = New TALMEBEX.Infrastructure.Control.WICComboBox()
        CType(Me.bsBenefitFamily, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsFamilyAddressPhysical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsFamilyAddressMailing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AddressTopGroupBox.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PhysicalAddressContainerControl.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.MailingAddressContainerControl.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.bsResidency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblmodifiedDate
        '
        Me.lblmodifiedDate.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsResidency, "LocalModifiedDate", True))
        Me.lblmodifiedDate.Location = New System.Drawing.Point(690, 500)
        Me.extBase.SetNeverResize(Me.lblmodifiedDate, False)
        Me.extBase.SetRequired(Me.lblmodifiedDate, False)
        Me.lblmodifiedDate.Size = New System.Drawing.Size(80, 20)
        Me.lblmodifiedDate.UseMnemonic = False
        '
        'lblModifiedUser
        '
        Me.lblModifiedUser.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsResidency, "ModifiedUserName", True))
        Me.lblModifiedUser.Location = New System.Drawing.Point(10, 500)
        Me.extBase.SetNeverResize(Me.lblModifiedUser, False)
        Me.extBase.SetRequired(Me.lblModifiedUser, False)
        Me.lblModifiedUser.Size = New System.Drawing.Size(658, 20)
        Me.lblModifiedUser.UseMnemonic = False
        '
        'txtFocus
        '
        Me.extBase.SetCanBeNegative(Me.txtFocus, False)
        Me.extBase.SetIntegerLength(Me.txtFocus, CType(0, Byte))
        Me.extBase.SetValueType(Me.txtFocus, Infrastructure.Control.AcceptedType.String)
        '
        'txtEmailAddress
        '
        Me.extBase.SetCanBeNegative(Me.txtEmailAddress, False)
        Me.txtEmailAddress.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsBenefitFamily, "EmailAddress", True))
        Me.extBase.SetIntegerLength(Me.txtEmailAddress, CType(0, Byte))
        Me.txtEmailAddress.Location = New System.Drawing.Point(148, 77)
        Me.txtEmailAddress.MaxLength = 50
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(236, 20)
        Me.txtEmailAddress.TabIndex = 10
        Me.extBase.SetValueType(Me.txtEmailAddress, Infrastructure.Control.AcceptedType.String)
        '
        'bsBenefitFamily
        '
        Me.bsBenefitFamily.DataMember = "cBenefitFamilyList"
        Me.bsBenefitFamily.DataSource = GetType(TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities.cBenefitFamilyDatasetEntity)
        '
        'lblAlternatePhoneOwner
        '
        Me.lblAlternatePhoneOwner.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblAlternatePhoneOwner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlternatePhoneOwner.Location = New System.Drawing.Point(8, 53)
        Me.lblAlternatePhoneOwner.Name = "lblAlternatePhoneOwner"
        Me.extBase.SetNeverResize(Me.lblAlternatePhoneOwner, False)
        Me.extBase.SetRequired(Me.lblAlternatePhoneOwner, False)
        Me.lblAlternatePhoneOwner.Size = New System.Drawing.Size(136, 20)
        Me.lblAlternatePhoneOwner.TabIndex = 4
        Me.lblAlternatePhoneOwner.Text = "Alternate Phone Owner"
        Me.lblAlternatePhoneOwner.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAlternatePhoneOwner.UseMnemonic = False
        '
        'lblEmailAddress
        '
        Me.lblEmailAddress.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblEmailAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmailAddress.Location = New System.Drawing.Point(8, 76)
        Me.lblEmailAddress.Name = "lblEmailAddress"
        Me.extBase.SetNeverResize(Me.lblEmailAddress, False)
        Me.extBase.SetRequired(Me.lblEmailAddress, False)
        Me.lblEmailAddress.Size = New System.Drawing.Size(136, 21)
        Me.lblEmailAddress.TabIndex = 7
        Me.lblEmailAddress.Text = "E-mail Address"
        Me.lblEmailAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEmailAddress.UseMnemonic = False
        '
        'lblAlternatePhoneNumber
        '
        Me.lblAlternatePhoneNumber.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblAlternatePhoneNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAlternatePhoneNumber.Location = New System.Drawing.Point(8, 32)
        Me.lblAlternatePhoneNumber.Name = "lblAlternatePhoneNumber"
        Me.extBase.SetNeverResize(Me.lblAlternatePhoneNumber, False)
        Me.extBase.SetRequired(Me.lblAlternatePhoneNumber, False)
        Me.lblAlternatePhoneNumber.Size = New System.Drawing.Size(136, 20)
        Me.lblAlternatePhoneNumber.TabIndex = 2
        Me.lblAlternatePhoneNumber.Text = "Alternate Phone Number"
        Me.lblAlternatePhoneNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAlternatePhoneNumber.UseMnemonic = False
        '
        'lblHomePhoneNumber
        '
        Me.lblHomePhoneNumber.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblHomePhoneNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHomePhoneNumber.Location = New System.Drawing.Point(8, 10)
        Me.lblHomePhoneNumber.Name = "lblHomePhoneNumber"
        Me.extBase.SetNeverResize(Me.lblHomePhoneNumber, False)
        Me.extBase.SetRequired(Me.lblHomePhoneNumber, False)
        Me.lblHomePhoneNumber.Size = New System.Drawing.Size(136, 21)
        Me.lblHomePhoneNumber.TabIndex = 1
        Me.lblHomePhoneNumber.Text = "Primary Phone Number"
        Me.lblHomePhoneNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHomePhoneNumber.UseMnemonic = False
        '
        'lblPhysicalAddress
        '
        Me.lblPhysicalAddress.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblPhysicalAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPhysicalAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhysicalAddress.Location = New System.Drawing.Point(0, 0)
        Me.lblPhysicalAddress.Name = "lblPhysicalAddress"
        Me.extBase.SetNeverResize(Me.lblPhysicalAddress, False)
        Me.extBase.SetRequired(Me.lblPhysicalAddress, False)
        Me.lblPhysicalAddress.Size = New System.Drawing.Size(390, 20)
        Me.lblPhysicalAddress.TabIndex = 6
        Me.lblPhysicalAddress.Text = "Physical Address"
        Me.lblPhysicalAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPhysicalAddress.UseMnemonic = False
        '
        'lblMailingAddress
        '
        Me.lblMailingAddress.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblMailingAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblMailingAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailingAddress.Location = New System.Drawing.Point(0, 0)
        Me.lblMailingAddress.Name = "lblMailingAddress"
        Me.extBase.SetNeverResize(Me.lblMailingAddress, False)
        Me.extBase.SetRequired(Me.lblMailingAddress, False)
        Me.lblMailingAddress.Size = New System.Drawing.Size(390, 20)
        Me.lblMailingAddress.TabIndex = 9
        Me.lblMailingAddress.Text = "Mailing Address (if different than Physical)"
        Me.lblMailingAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMailingAddress.UseMnemonic = False
        '
        'lblEndDateDataPhysical
        '
        Me.lblEndDateDataPhysical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressPhysical, "DisplayEndDt", True))
        Me.lblEndDateDataPhysical.Location = New System.Drawing.Point(117, 6)
        Me.lblEndDateDataPhysical.Name = "lblEndDateDataPhysical"
        Me.extBase.SetNeverResize(Me.lblEndDateDataPhysical, False)
        Me.extBase.SetRequired(Me.lblEndDateDataPhysical, False)
        Me.lblEndDateDataPhysical.Size = New System.Drawing.Size(100, 13)
        Me.lblEndDateDataPhysical.TabIndex = 2
        Me.lblEndDateDataPhysical.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEndDateDataPhysical.UseMnemonic = False
        '
        'bsFamilyAddressPhysical
        '
        Me.bsFamilyAddressPhysical.AllowNew = True
        Me.bsFamilyAddressPhysical.DataMember = "PhysicalAddresses"
        Me.bsFamilyAddressPhysical.DataSource = GetType(FamilyContactAddressViewPresenter)
        Me.bsFamilyAddressPhysical.Filter = ""
        Me.bsFamilyAddressPhysical.Sort = ""
        '
        'lblEndDatePhysical
        '
        Me.lblEndDatePhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblEndDatePhysical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndDatePhysical.Location = New System.Drawing.Point(62, 3)
        Me.lblEndDatePhysical.Name = "lblEndDatePhysical"
        Me.extBase.SetNeverResize(Me.lblEndDatePhysical, False)
        Me.extBase.SetRequired(Me.lblEndDatePhysical, False)
        Me.lblEndDatePhysical.Size = New System.Drawing.Size(56, 18)
        Me.lblEndDatePhysical.TabIndex = 11
        Me.lblEndDatePhysical.Text = "End Date:"
        Me.lblEndDatePhysical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEndDatePhysical.UseMnemonic = False
        '
        'lblCountyPhysical
        '
        Me.lblCountyPhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblCountyPhysical.ForeColor = System.Drawing.Color.Black
        Me.lblCountyPhysical.Location = New System.Drawing.Point(47, 174)
        Me.lblCountyPhysical.Name = "lblCountyPhysical"
        Me.extBase.SetNeverResize(Me.lblCountyPhysical, False)
        Me.extBase.SetRequired(Me.lblCountyPhysical, False)
        Me.lblCountyPhysical.Size = New System.Drawing.Size(52, 20)
        Me.lblCountyPhysical.TabIndex = 16
        Me.lblCountyPhysical.Text = "County"
        Me.lblCountyPhysical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCountyPhysical.UseMnemonic = False
        '
        'txtAddressLine1Physical
        '
        Me.extBase.SetCanBeNegative(Me.txtAddressLine1Physical, False)
        Me.txtAddressLine1Physical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressPhysical, "StreetAddrLine1", True))
        Me.extBase.SetIntegerLength(Me.txtAddressLine1Physical, CType(0, Byte))
        Me.txtAddressLine1Physical.Location = New System.Drawing.Point(102, 6)
        Me.txtAddressLine1Physical.MaxLength = 30
        Me.txtAddressLine1Physical.Name = "txtAddressLine1Physical"
        Me.txtAddressLine1Physical.Size = New System.Drawing.Size(208, 20)
        Me.txtAddressLine1Physical.TabIndex = 1
        Me.extBase.SetValueType(Me.txtAddressLine1Physical, Infrastructure.Control.AcceptedType.String)
        '
        'txtAddressLine2Physical
        '
        Me.extBase.SetCanBeNegative(Me.txtAddressLine2Physical, False)
        Me.txtAddressLine2Physical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressPhysical, "StreetAddrLine2", True))
        Me.txtAddressLine2Physical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtAddressLine2Physical, CType(0, Byte))
        Me.txtAddressLine2Physical.Location = New System.Drawing.Point(102, 30)
        Me.txtAddressLine2Physical.MaxLength = 30
        Me.txtAddressLine2Physical.Name = "txtAddressLine2Physical"
        Me.txtAddressLine2Physical.Size = New System.Drawing.Size(208, 20)
        Me.txtAddressLine2Physical.TabIndex = 2
        Me.extBase.SetValueType(Me.txtAddressLine2Physical, Infrastructure.Control.AcceptedType.String)
        '
        'txtApartmentPhysical
        '
        Me.extBase.SetCanBeNegative(Me.txtApartmentPhysical, False)
        Me.txtApartmentPhysical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressPhysical, "Apartment", True))
        Me.txtApartmentPhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtApartmentPhysical, CType(0, Byte))
        Me.txtApartmentPhysical.Location = New System.Drawing.Point(102, 54)
        Me.txtApartmentPhysical.MaxLength = 5
        Me.txtApartmentPhysical.Name = "txtApartmentPhysical"
        Me.txtApartmentPhysical.Size = New System.Drawing.Size(48, 20)
        Me.txtApartmentPhysical.TabIndex = 4
        Me.extBase.SetValueType(Me.txtApartmentPhysical, Infrastructure.Control.AcceptedType.String)
        '
        'lblZIPCodePhysical
        '
        Me.lblZIPCodePhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblZIPCodePhysical.ForeColor = System.Drawing.Color.Black
        Me.lblZIPCodePhysical.Location = New System.Drawing.Point(35, 151)
        Me.lblZIPCodePhysical.Name = "lblZIPCodePhysical"
        Me.extBase.SetNeverResize(Me.lblZIPCodePhysical, False)
        Me.extBase.SetRequired(Me.lblZIPCodePhysical, False)
        Me.lblZIPCodePhysical.Size = New System.Drawing.Size(64, 20)
        Me.lblZIPCodePhysical.TabIndex = 8
        Me.lblZIPCodePhysical.Text = "ZIP Code"
        Me.lblZIPCodePhysical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblZIPCodePhysical.UseMnemonic = False
        '
        'lblStatePhysical
        '
        Me.lblStatePhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblStatePhysical.ForeColor = System.Drawing.Color.Black
        Me.lblStatePhysical.Location = New System.Drawing.Point(55, 127)
        Me.lblStatePhysical.Name = "lblStatePhysical"
        Me.extBase.SetNeverResize(Me.lblStatePhysical, False)
        Me.extBase.SetRequired(Me.lblStatePhysical, False)
        Me.lblStatePhysical.Size = New System.Drawing.Size(44, 20)
        Me.lblStatePhysical.TabIndex = 14
        Me.lblStatePhysical.Text = "State"
        Me.lblStatePhysical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStatePhysical.UseMnemonic = False
        '
        'lblCityPhysical
        '
        Me.lblCityPhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblCityPhysical.ForeColor = System.Drawing.Color.Black
        Me.lblCityPhysical.Location = New System.Drawing.Point(55, 102)
        Me.lblCityPhysical.Name = "lblCityPhysical"
        Me.extBase.SetNeverResize(Me.lblCityPhysical, False)
        Me.extBase.SetRequired(Me.lblCityPhysical, False)
        Me.lblCityPhysical.Size = New System.Drawing.Size(44, 20)
        Me.lblCityPhysical.TabIndex = 12
        Me.lblCityPhysical.Text = "City"
        Me.lblCityPhysical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCityPhysical.UseMnemonic = False
        '
        'lblPOBoxPhysical
        '
        Me.lblPOBoxPhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblPOBoxPhysical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPOBoxPhysical.Location = New System.Drawing.Point(17, 77)
        Me.lblPOBoxPhysical.Name = "lblPOBoxPhysical"
        Me.extBase.SetNeverResize(Me.lblPOBoxPhysical, False)
        Me.extBase.SetRequired(Me.lblPOBoxPhysical, False)
        Me.lblPOBoxPhysical.Size = New System.Drawing.Size(82, 20)
        Me.lblPOBoxPhysical.TabIndex = 6
        Me.lblPOBoxPhysical.Text = "P.O. Box"
        Me.lblPOBoxPhysical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPOBoxPhysical.UseMnemonic = False
        '
        'lblApartmentPhysical
        '
        Me.lblApartmentPhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblApartmentPhysical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblApartmentPhysical.Location = New System.Drawing.Point(3, 53)
        Me.lblApartmentPhysical.Name = "lblApartmentPhysical"
        Me.extBase.SetNeverResize(Me.lblApartmentPhysical, False)
        Me.extBase.SetRequired(Me.lblApartmentPhysical, False)
        Me.lblApartmentPhysical.Size = New System.Drawing.Size(96, 20)
        Me.lblApartmentPhysical.TabIndex = 4
        Me.lblApartmentPhysical.Text = "Apt/Suite"
        Me.lblApartmentPhysical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblApartmentPhysical.UseMnemonic = False
        '
        'lblAddressLine2Physical
        '
        Me.lblAddressLine2Physical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblAddressLine2Physical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddressLine2Physical.Location = New System.Drawing.Point(3, 29)
        Me.lblAddressLine2Physical.Name = "lblAddressLine2Physical"
        Me.extBase.SetNeverResize(Me.lblAddressLine2Physical, False)
        Me.extBase.SetRequired(Me.lblAddressLine2Physical, False)
        Me.lblAddressLine2Physical.Size = New System.Drawing.Size(96, 20)
        Me.lblAddressLine2Physical.TabIndex = 2
        Me.lblAddressLine2Physical.Text = "Address Line 2"
        Me.lblAddressLine2Physical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAddressLine2Physical.UseMnemonic = False
        '
        'lblAddressLine1Physical
        '
        Me.lblAddressLine1Physical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblAddressLine1Physical.ForeColor = System.Drawing.Color.Black
        Me.lblAddressLine1Physical.Location = New System.Drawing.Point(11, 5)
        Me.lblAddressLine1Physical.Name = "lblAddressLine1Physical"
        Me.extBase.SetNeverResize(Me.lblAddressLine1Physical, False)
        Me.extBase.SetRequired(Me.lblAddressLine1Physical, False)
        Me.lblAddressLine1Physical.Size = New System.Drawing.Size(88, 20)
        Me.lblAddressLine1Physical.TabIndex = 0
        Me.lblAddressLine1Physical.Text = "Address Line 1"
        Me.lblAddressLine1Physical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAddressLine1Physical.UseMnemonic = False
        '
        'lblZipCodePlus4Physical
        '
        Me.lblZipCodePlus4Physical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblZipCodePlus4Physical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZipCodePlus4Physical.Location = New System.Drawing.Point(153, 151)
        Me.lblZipCodePlus4Physical.Name = "lblZipCodePlus4Physical"
        Me.extBase.SetNeverResize(Me.lblZipCodePlus4Physical, False)
        Me.extBase.SetRequired(Me.lblZipCodePlus4Physical, False)
        Me.lblZipCodePlus4Physical.Size = New System.Drawing.Size(32, 20)
        Me.lblZipCodePlus4Physical.TabIndex = 10
        Me.lblZipCodePlus4Physical.Text = "(+4)"
        Me.lblZipCodePlus4Physical.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblZipCodePlus4Physical.UseMnemonic = False
        '
        'txtCityPhysical
        '
        Me.extBase.SetCanBeNegative(Me.txtCityPhysical, False)
        Me.txtCityPhysical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressPhysical, "City", True))
        Me.extBase.SetIntegerLength(Me.txtCityPhysical, CType(0, Byte))
        Me.txtCityPhysical.Location = New System.Drawing.Point(102, 102)
        Me.txtCityPhysical.MaxLength = 30
        Me.txtCityPhysical.Name = "txtCityPhysical"
        Me.txtCityPhysical.Size = New System.Drawing.Size(208, 20)
        Me.txtCityPhysical.TabIndex = 6
        Me.extBase.SetValueType(Me.txtCityPhysical, Infrastructure.Control.AcceptedType.String)
        '
        'txtPOBoxPhysical
        '
        Me.extBase.SetCanBeNegative(Me.txtPOBoxPhysical, False)
        Me.txtPOBoxPhysical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressPhysical, "POBox", True))
        Me.txtPOBoxPhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtPOBoxPhysical, CType(0, Byte))
        Me.txtPOBoxPhysical.Location = New System.Drawing.Point(102, 78)
        Me.txtPOBoxPhysical.MaxLength = 10
        Me.txtPOBoxPhysical.Name = "txtPOBoxPhysical"
        Me.txtPOBoxPhysical.Size = New System.Drawing.Size(102, 20)
        Me.txtPOBoxPhysical.TabIndex = 5
        Me.extBase.SetValueType(Me.txtPOBoxPhysical, Infrastructure.Control.AcceptedType.String)
        '
        'txtAddressLine1Mailing
        '
        Me.extBase.SetCanBeNegative(Me.txtAddressLine1Mailing, False)
        Me.txtAddressLine1Mailing.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressMailing, "StreetAddrLine1", True))
        Me.extBase.SetIntegerLength(Me.txtAddressLine1Mailing, CType(0, Byte))
        Me.txtAddressLine1Mailing.Location = New System.Drawing.Point(102, 6)
        Me.txtAddressLine1Mailing.MaxLength = 30
        Me.txtAddressLine1Mailing.Name = "txtAddressLine1Mailing"
        Me.txtAddressLine1Mailing.Size = New System.Drawing.Size(208, 20)
        Me.txtAddressLine1Mailing.TabIndex = 1
        Me.extBase.SetValueType(Me.txtAddressLine1Mailing, Infrastructure.Control.AcceptedType.String)
        '
        'bsFamilyAddressMailing
        '
        Me.bsFamilyAddressMailing.AllowNew = True
        Me.bsFamilyAddressMailing.DataMember = "MailingAddresses"
        Me.bsFamilyAddressMailing.DataSource = GetType(FamilyContactAddressViewPresenter)
        Me.bsFamilyAddressMailing.Filter = ""
        Me.bsFamilyAddressMailing.Sort = ""
        '
        'txtAddressLine2Mailing
        '
        Me.extBase.SetCanBeNegative(Me.txtAddressLine2Mailing, False)
        Me.txtAddressLine2Mailing.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressMailing, "StreetAddrLine2", True))
        Me.txtAddressLine2Mailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtAddressLine2Mailing, CType(0, Byte))
        Me.txtAddressLine2Mailing.Location = New System.Drawing.Point(102, 30)
        Me.txtAddressLine2Mailing.MaxLength = 30
        Me.txtAddressLine2Mailing.Name = "txtAddressLine2Mailing"
        Me.txtAddressLine2Mailing.Size = New System.Drawing.Size(208, 20)
        Me.txtAddressLine2Mailing.TabIndex = 2
        Me.extBase.SetValueType(Me.txtAddressLine2Mailing, Infrastructure.Control.AcceptedType.String)
        '
        'txtApartmentMailing
        '
        Me.extBase.SetCanBeNegative(Me.txtApartmentMailing, False)
        Me.txtApartmentMailing.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressMailing, "Apartment", True))
        Me.txtApartmentMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtApartmentMailing, CType(0, Byte))
        Me.txtApartmentMailing.Location = New System.Drawing.Point(102, 54)
        Me.txtApartmentMailing.MaxLength = 5
        Me.txtApartmentMailing.Name = "txtApartmentMailing"
        Me.txtApartmentMailing.Size = New System.Drawing.Size(48, 20)
        Me.txtApartmentMailing.TabIndex = 4
        Me.extBase.SetValueType(Me.txtApartmentMailing, Infrastructure.Control.AcceptedType.String)
        '
        'lblZIPCodeMailing
        '
        Me.lblZIPCodeMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblZIPCodeMailing.ForeColor = System.Drawing.Color.Black
        Me.lblZIPCodeMailing.Location = New System.Drawing.Point(35, 151)
        Me.lblZIPCodeMailing.Name = "lblZIPCodeMailing"
        Me.extBase.SetNeverResize(Me.lblZIPCodeMailing, False)
        Me.extBase.SetRequired(Me.lblZIPCodeMailing, False)
        Me.lblZIPCodeMailing.Size = New System.Drawing.Size(64, 20)
        Me.lblZIPCodeMailing.TabIndex = 8
        Me.lblZIPCodeMailing.Text = "ZIP Code"
        Me.lblZIPCodeMailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblZIPCodeMailing.UseMnemonic = False
        '
        'lblCountyMailing
        '
        Me.lblCountyMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblCountyMailing.ForeColor = System.Drawing.Color.Black
        Me.lblCountyMailing.Location = New System.Drawing.Point(47, 174)
        Me.lblCountyMailing.Name = "lblCountyMailing"
        Me.extBase.SetNeverResize(Me.lblCountyMailing, False)
        Me.extBase.SetRequired(Me.lblCountyMailing, False)
        Me.lblCountyMailing.Size = New System.Drawing.Size(52, 20)
        Me.lblCountyMailing.TabIndex = 16
        Me.lblCountyMailing.Text = "County"
        Me.lblCountyMailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCountyMailing.UseMnemonic = False
        '
        'lblStateMailing
        '
        Me.lblStateMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblStateMailing.ForeColor = System.Drawing.Color.Black
        Me.lblStateMailing.Location = New System.Drawing.Point(55, 127)
        Me.lblStateMailing.Name = "lblStateMailing"
        Me.extBase.SetNeverResize(Me.lblStateMailing, False)
        Me.extBase.SetRequired(Me.lblStateMailing, False)
        Me.lblStateMailing.Size = New System.Drawing.Size(44, 20)
        Me.lblStateMailing.TabIndex = 14
        Me.lblStateMailing.Text = "State"
        Me.lblStateMailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblStateMailing.UseMnemonic = False
        '
        'lblCityMailing
        '
        Me.lblCityMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblCityMailing.ForeColor = System.Drawing.Color.Black
        Me.lblCityMailing.Location = New System.Drawing.Point(55, 102)
        Me.lblCityMailing.Name = "lblCityMailing"
        Me.extBase.SetNeverResize(Me.lblCityMailing, False)
        Me.extBase.SetRequired(Me.lblCityMailing, False)
        Me.lblCityMailing.Size = New System.Drawing.Size(44, 20)
        Me.lblCityMailing.TabIndex = 12
        Me.lblCityMailing.Text = "City"
        Me.lblCityMailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCityMailing.UseMnemonic = False
        '
        'lblPOBoxMailing
        '
        Me.lblPOBoxMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblPOBoxMailing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPOBoxMailing.Location = New System.Drawing.Point(17, 77)
        Me.lblPOBoxMailing.Name = "lblPOBoxMailing"
        Me.extBase.SetNeverResize(Me.lblPOBoxMailing, False)
        Me.extBase.SetRequired(Me.lblPOBoxMailing, False)
        Me.lblPOBoxMailing.Size = New System.Drawing.Size(82, 20)
        Me.lblPOBoxMailing.TabIndex = 6
        Me.lblPOBoxMailing.Text = "P.O. Box"
        Me.lblPOBoxMailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPOBoxMailing.UseMnemonic = False
        '
        'lblApartmentMailing
        '
        Me.lblApartmentMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblApartmentMailing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblApartmentMailing.Location = New System.Drawing.Point(3, 53)
        Me.lblApartmentMailing.Name = "lblApartmentMailing"
        Me.extBase.SetNeverResize(Me.lblApartmentMailing, False)
        Me.extBase.SetRequired(Me.lblApartmentMailing, False)
        Me.lblApartmentMailing.Size = New System.Drawing.Size(96, 20)
        Me.lblApartmentMailing.TabIndex = 4
        Me.lblApartmentMailing.Text = "Apt/Suite"
        Me.lblApartmentMailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblApartmentMailing.UseMnemonic = False
        '
        'lblAddressLine2Mailing
        '
        Me.lblAddressLine2Mailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblAddressLine2Mailing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddressLine2Mailing.Location = New System.Drawing.Point(3, 29)
        Me.lblAddressLine2Mailing.Name = "lblAddressLine2Mailing"
        Me.extBase.SetNeverResize(Me.lblAddressLine2Mailing, False)
        Me.extBase.SetRequired(Me.lblAddressLine2Mailing, False)
        Me.lblAddressLine2Mailing.Size = New System.Drawing.Size(96, 20)
        Me.lblAddressLine2Mailing.TabIndex = 2
        Me.lblAddressLine2Mailing.Text = "Address Line 2"
        Me.lblAddressLine2Mailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAddressLine2Mailing.UseMnemonic = False
        '
        'lblAddressLine1Mailing
        '
        Me.lblAddressLine1Mailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblAddressLine1Mailing.ForeColor = System.Drawing.Color.Black
        Me.lblAddressLine1Mailing.Location = New System.Drawing.Point(11, 5)
        Me.lblAddressLine1Mailing.Name = "lblAddressLine1Mailing"
        Me.extBase.SetNeverResize(Me.lblAddressLine1Mailing, False)
        Me.extBase.SetRequired(Me.lblAddressLine1Mailing, False)
        Me.lblAddressLine1Mailing.Size = New System.Drawing.Size(88, 20)
        Me.lblAddressLine1Mailing.TabIndex = 0
        Me.lblAddressLine1Mailing.Text = "Address Line 1"
        Me.lblAddressLine1Mailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAddressLine1Mailing.UseMnemonic = False
        '
        'lblZipCodePlus4Mailing
        '
        Me.lblZipCodePlus4Mailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblZipCodePlus4Mailing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZipCodePlus4Mailing.Location = New System.Drawing.Point(153, 151)
        Me.lblZipCodePlus4Mailing.Name = "lblZipCodePlus4Mailing"
        Me.extBase.SetNeverResize(Me.lblZipCodePlus4Mailing, False)
        Me.extBase.SetRequired(Me.lblZipCodePlus4Mailing, False)
        Me.lblZipCodePlus4Mailing.Size = New System.Drawing.Size(32, 20)
        Me.lblZipCodePlus4Mailing.TabIndex = 10
        Me.lblZipCodePlus4Mailing.Text = "(+4)"
        Me.lblZipCodePlus4Mailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblZipCodePlus4Mailing.UseMnemonic = False
        '
        'txtCityMailing
        '
        Me.extBase.SetCanBeNegative(Me.txtCityMailing, False)
        Me.txtCityMailing.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressMailing, "City", True))
        Me.extBase.SetIntegerLength(Me.txtCityMailing, CType(0, Byte))
        Me.txtCityMailing.Location = New System.Drawing.Point(102, 102)
        Me.txtCityMailing.MaxLength = 30
        Me.txtCityMailing.Name = "txtCityMailing"
        Me.txtCityMailing.Size = New System.Drawing.Size(208, 20)
        Me.txtCityMailing.TabIndex = 6
        Me.extBase.SetValueType(Me.txtCityMailing, Infrastructure.Control.AcceptedType.String)
        '
        'txtPOBoxMailing
        '
        Me.extBase.SetCanBeNegative(Me.txtPOBoxMailing, False)
        Me.txtPOBoxMailing.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressMailing, "POBox", True))
        Me.txtPOBoxMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtPOBoxMailing, CType(0, Byte))
        Me.txtPOBoxMailing.Location = New System.Drawing.Point(102, 78)
        Me.txtPOBoxMailing.MaxLength = 10
        Me.txtPOBoxMailing.Name = "txtPOBoxMailing"
        Me.txtPOBoxMailing.Size = New System.Drawing.Size(102, 20)
        Me.txtPOBoxMailing.TabIndex = 5
        Me.extBase.SetValueType(Me.txtPOBoxMailing, Infrastructure.Control.AcceptedType.String)
        '
        'lblEndDateDataMailing
        '
        Me.lblEndDateDataMailing.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressMailing, "DisplayEndDt", True))
        Me.lblEndDateDataMailing.Location = New System.Drawing.Point(179, 10)
        Me.lblEndDateDataMailing.Name = "lblEndDateDataMailing"
        Me.extBase.SetNeverResize(Me.lblEndDateDataMailing, False)
        Me.extBase.SetRequired(Me.lblEndDateDataMailing, False)
        Me.lblEndDateDataMailing.Size = New System.Drawing.Size(100, 13)
        Me.lblEndDateDataMailing.TabIndex = 11
        Me.lblEndDateDataMailing.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEndDateDataMailing.UseMnemonic = False
        '
        'lblEndDateMailing
        '
        Me.lblEndDateMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.lblEndDateMailing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEndDateMailing.Location = New System.Drawing.Point(120, 7)
        Me.lblEndDateMailing.Name = "lblEndDateMailing"
        Me.extBase.SetNeverResize(Me.lblEndDateMailing, False)
        Me.extBase.SetRequired(Me.lblEndDateMailing, False)
        Me.lblEndDateMailing.Size = New System.Drawing.Size(56, 18)
        Me.lblEndDateMailing.TabIndex = 10
        Me.lblEndDateMailing.Text = "End Date:"
        Me.lblEndDateMailing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEndDateMailing.UseMnemonic = False
        '
        'txtZipCodeMailing
        '
        Me.extBase.SetCanBeNegative(Me.txtZipCodeMailing, False)
        Me.txtZipCodeMailing.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressMailing, "ZipCode", True))
        Me.txtZipCodeMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtZipCodeMailing, CType(0, Byte))
        Me.txtZipCodeMailing.Location = New System.Drawing.Point(102, 151)
        Me.txtZipCodeMailing.MaxLength = 5
        Me.txtZipCodeMailing.Name = "txtZipCodeMailing"
        Me.txtZipCodeMailing.Size = New System.Drawing.Size(48, 20)
        Me.txtZipCodeMailing.TabIndex = 3
        Me.extBase.SetValueType(Me.txtZipCodeMailing, Infrastructure.Control.AcceptedType.NumberOnly)
        '
        'txtZipCodePhysical
        '
        Me.extBase.SetCanBeNegative(Me.txtZipCodePhysical, False)
        Me.txtZipCodePhysical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressPhysical, "ZipCode", True))
        Me.txtZipCodePhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtZipCodePhysical, CType(0, Byte))
        Me.txtZipCodePhysical.Location = New System.Drawing.Point(102, 151)
        Me.txtZipCodePhysical.MaxLength = 5
        Me.txtZipCodePhysical.Name = "txtZipCodePhysical"
        Me.txtZipCodePhysical.Size = New System.Drawing.Size(48, 20)
        Me.txtZipCodePhysical.TabIndex = 3
        Me.extBase.SetValueType(Me.txtZipCodePhysical, Infrastructure.Control.AcceptedType.NumberOnly)
        '
        'txtZipCodePlus4Physical
        '
        Me.extBase.SetCanBeNegative(Me.txtZipCodePlus4Physical, False)
        Me.txtZipCodePlus4Physical.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressPhysical, "ZipPlus4", True))
        Me.txtZipCodePlus4Physical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtZipCodePlus4Physical, CType(0, Byte))
        Me.txtZipCodePlus4Physical.Location = New System.Drawing.Point(185, 152)
        Me.txtZipCodePlus4Physical.MaxLength = 4
        Me.txtZipCodePlus4Physical.Name = "txtZipCodePlus4Physical"
        Me.txtZipCodePlus4Physical.Size = New System.Drawing.Size(40, 20)
        Me.txtZipCodePlus4Physical.TabIndex = 8
        Me.extBase.SetValueType(Me.txtZipCodePlus4Physical, Infrastructure.Control.AcceptedType.NumberOnly)
        '
        'txtZipCodePlus4Mailing
        '
        Me.extBase.SetCanBeNegative(Me.txtZipCodePlus4Mailing, False)
        Me.txtZipCodePlus4Mailing.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsFamilyAddressMailing, "ZipPlus4", True))
        Me.txtZipCodePlus4Mailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.extBase.SetIntegerLength(Me.txtZipCodePlus4Mailing, CType(0, Byte))
        Me.txtZipCodePlus4Mailing.Location = New System.Drawing.Point(188, 151)
        Me.txtZipCodePlus4Mailing.MaxLength = 4
        Me.txtZipCodePlus4Mailing.Name = "txtZipCodePlus4Mailing"
        Me.txtZipCodePlus4Mailing.Size = New System.Drawing.Size(40, 20)
        Me.txtZipCodePlus4Mailing.TabIndex = 8
        Me.extBase.SetValueType(Me.txtZipCodePlus4Mailing, Infrastructure.Control.AcceptedType.NumberOnly)
        '
        'lblProofOfAddress
        '
        Me.lblProofOfAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProofOfAddress.Location = New System.Drawing.Point(82, 161)
        Me.lblProofOfAddress.Name = "lblProofOfAddress"
        Me.extBase.SetNeverResize(Me.lblProofOfAddress, False)
        Me.extBase.SetRequired(Me.lblProofOfAddress, False)
        Me.lblProofOfAddress.Size = New System.Drawing.Size(104, 13)
        Me.lblProofOfAddress.TabIndex = 406
        Me.lblProofOfAddress.Text = "Proof of Residency"
        Me.lblProofOfAddress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProofOfAddress.UseMnemonic = False
        '
        'lblAffadavitReason
        '
        Me.lblAffadavitReason.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAffadavitReason.Location = New System.Drawing.Point(413, 163)
        Me.lblAffadavitReason.Name = "lblAffadavitReason"
        Me.extBase.SetNeverResize(Me.lblAffadavitReason, False)
        Me.extBase.SetRequired(Me.lblAffadavitReason, False)
        Me.lblAffadavitReason.Size = New System.Drawing.Size(102, 13)
        Me.lblAffadavitReason.TabIndex = 407
        Me.lblAffadavitReason.Text = "Affidavit Reason"
        Me.lblAffadavitReason.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAffadavitReason.UseMnemonic = False
        '
        'AddressTopGroupBox
        '
        Me.AddressTopGroupBox.Controls.Add(Me.rdoAlternate)
        Me.AddressTopGroupBox.Controls.Add(Me.rdoPrimary)
        Me.AddressTopGroupBox.Controls.Add(Me.chkPrimaryCall)
        Me.AddressTopGroupBox.Controls.Add(Me.chkAlternateText)
        Me.AddressTopGroupBox.Controls.Add(Me.chkPrimaryText)
        Me.AddressTopGroupBox.Controls.Add(Me.chkAlternateCall)
        Me.AddressTopGroupBox.Controls.Add(Me.GroupBox1)
        Me.AddressTopGroupBox.Controls.Add(Me.cboAltPhoneOwner)
        Me.AddressTopGroupBox.Controls.Add(Me.txtEmailAddress)
        Me.AddressTopGroupBox.Controls.Add(Me.txtAltPhone)
        Me.AddressTopGroupBox.Controls.Add(Me.txtHomePhone)
        Me.AddressTopGroupBox.Controls.Add(Me.lblAlternatePhoneOwner)
        Me.AddressTopGroupBox.Controls.Add(Me.lblEmailAddress)
        Me.AddressTopGroupBox.Controls.Add(Me.lblAlternatePhoneNumber)
        Me.AddressTopGroupBox.Controls.Add(Me.lblHomePhoneNumber)
        Me.AddressTopGroupBox.Location = New System.Drawing.Point(6, 26)
        Me.AddressTopGroupBox.Name = "AddressTopGroupBox"
        Me.AddressTopGroupBox.Size = New System.Drawing.Size(772, 100)
        Me.AddressTopGroupBox.TabIndex = 1
        Me.AddressTopGroupBox.TabStop = False
        '
        'rdoAlternate
        '
        Me.rdoAlternate.CanBeNull = True
        Me.rdoAlternate.DataBindings.Add(New System.Windows.Forms.Binding("NullableValue", Me.bsBenefitFamily, "AltPhoneTypeIn", True))
        Me.rdoAlternate.Location = New System.Drawing.Point(241, 32)
        Me.rdoAlternate.Name = "rdoAlternate"
        Me.rdoAlternate.NoText = "Cell/Mobile"
        Me.rdoAlternate.NoToggle = False
        Me.rdoAlternate.ReadOnly = False
        Me.rdoAlternate.Size = New System.Drawing.Size(143, 17)
        Me.rdoAlternate.TabIndex = 6
        Me.rdoAlternate.YesText = "Landline"
        '
        'rdoPrimary
        '
        Me.rdoPrimary.CanBeNull = True
        Me.rdoPrimary.DataBindings.Add(New System.Windows.Forms.Binding("NullableValue", Me.bsBenefitFamily, "HomePhoneTypeIn", True))
        Me.rdoPrimary.Location = New System.Drawing.Point(241, 13)
        Me.rdoPrimary.Name = "rdoPrimary"
        Me.rdoPrimary.NoText = "Cell/Mobile"
        Me.rdoPrimary.NoToggle = False
        Me.rdoPrimary.ReadOnly = False
        Me.rdoPrimary.Size = New System.Drawing.Size(143, 17)
        Me.rdoPrimary.TabIndex = 2
        Me.rdoPrimary.YesText = "Landline"
        '
        'chkPrimaryCall
        '
        Me.chkPrimaryCall.ActiveControl = False
        Me.chkPrimaryCall.AllowNull = True
        Me.chkPrimaryCall.AutoSize = True
        Me.chkPrimaryCall.ChildControl = Nothing
        Me.chkPrimaryCall.ControlName = Nothing
        Me.chkPrimaryCall.DataBindings.Add(New System.Windows.Forms.Binding("Selected", Me.bsBenefitFamily, "AllowCallIn", True))
        Me.chkPrimaryCall.ForceDisable = False
        Me.chkPrimaryCall.IsReadOnly = False
        Me.chkPrimaryCall.Location = New System.Drawing.Point(408, 13)
        Me.chkPrimaryCall.Name = "chkPrimaryCall"
        Me.chkPrimaryCall.ReadOnly = False
        Me.chkPrimaryCall.Reverse = False
        Me.chkPrimaryCall.Size = New System.Drawing.Size(76, 17)
        Me.chkPrimaryCall.TabIndex = 3
        Me.chkPrimaryCall.Text = "Allow Calls"
        Me.chkPrimaryCall.UseVisualStyleBackColor = True
        '
        'chkAlternateText
        '
        Me.chkAlternateText.ActiveControl = False
        Me.chkAlternateText.AllowNull = True
        Me.chkAlternateText.AutoSize = True
        Me.chkAlternateText.ChildControl = Nothing
        Me.chkAlternateText.ControlName = Nothing
        Me.chkAlternateText.DataBindings.Add(New System.Windows.Forms.Binding("Selected", Me.bsBenefitFamily, "AllowTextAlternateIn", True))
        Me.chkAlternateText.ForceDisable = False
        Me.chkAlternateText.IsReadOnly = False
        Me.chkAlternateText.Location = New System.Drawing.Point(491, 32)
        Me.chkAlternateText.Name = "chkAlternateText"
        Me.chkAlternateText.ReadOnly = False
        Me.chkAlternateText.Reverse = False
        Me.chkAlternateText.Size = New System.Drawing.Size(81, 17)
        Me.chkAlternateText.TabIndex = 8
        Me.chkAlternateText.Text = "Allow Texts"
        Me.chkAlternateText.UseVisualStyleBackColor = True
        '
        'chkPrimaryText
        '
        Me.chkPrimaryText.ActiveControl = False
        Me.chkPrimaryText.AllowNull = True
        Me.chkPrimaryText.AutoSize = True
        Me.chkPrimaryText.ChildControl = Nothing
        Me.chkPrimaryText.ControlName = Nothing
        Me.chkPrimaryText.DataBindings.Add(New System.Windows.Forms.Binding("Selected", Me.bsBenefitFamily, "AllowTextIn", True))
        Me.chkPrimaryText.ForceDisable = False
        Me.chkPrimaryText.IsReadOnly = False
        Me.chkPrimaryText.Location = New System.Drawing.Point(491, 13)
        Me.chkPrimaryText.Name = "chkPrimaryText"
        Me.chkPrimaryText.ReadOnly = False
        Me.chkPrimaryText.Reverse = False
        Me.chkPrimaryText.Size = New System.Drawing.Size(81, 17)
        Me.chkPrimaryText.TabIndex = 4
        Me.chkPrimaryText.Text = "Allow Texts"
        Me.chkPrimaryText.UseVisualStyleBackColor = True
        '
        'chkAlternateCall
        '
        Me.chkAlternateCall.ActiveControl = False
        Me.chkAlternateCall.AllowNull = True
        Me.chkAlternateCall.AutoSize = True
        Me.chkAlternateCall.ChildControl = Nothing
        Me.chkAlternateCall.ControlName = Nothing
        Me.chkAlternateCall.DataBindings.Add(New System.Windows.Forms.Binding("Selected", Me.bsBenefitFamily, "AllowCallAlternateIn", True))
        Me.chkAlternateCall.ForceDisable = False
        Me.chkAlternateCall.IsReadOnly = False
        Me.chkAlternateCall.Location = New System.Drawing.Point(408, 32)
        Me.chkAlternateCall.Name = "chkAlternateCall"
        Me.chkAlternateCall.ReadOnly = False
        Me.chkAlternateCall.Reverse = False
        Me.chkAlternateCall.Size = New System.Drawing.Size(76, 17)
        Me.chkAlternateCall.TabIndex = 7
        Me.chkAlternateCall.Text = "Allow Calls"
        Me.chkAlternateCall.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkDoNotSend)
        Me.GroupBox1.Location = New System.Drawing.Point(619, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(125, 75)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Privacy Information"
        '
        'chkDoNotSend
        '
        Me.chkDoNotSend.AutoSize = True
        Me.chkDoNotSend.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDoNotSend.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsBenefitFamily, "DoNotMailIn", True))
        Me.chkDoNotSend.Location = New System.Drawing.Point(6, 25)
        Me.chkDoNotSend.Name = "chkDoNotSend"
        Me.chkDoNotSend.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDoNotSend.Size = New System.Drawing.Size(107, 17)
        Me.chkDoNotSend.TabIndex = 11
        Me.chkDoNotSend.Text = "Do Not Send Mail"
        Me.chkDoNotSend.UseVisualStyleBackColor = True
        '
        'cboAltPhoneOwner
        '
        Me.cboAltPhoneOwner.AllowNull = False
        Me.cboAltPhoneOwner.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsBenefitFamily, "AltPhoneOwnerCd", True))
        Me.cboAltPhoneOwner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAltPhoneOwner.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.cboAltPhoneOwner.Location = New System.Drawing.Point(148, 53)
        Me.cboAltPhoneOwner.MyActiveList = Nothing
        Me.cboAltPhoneOwner.MyList = Nothing
        Me.cboAltPhoneOwner.Name = "cboAltPhoneOwner"
        Me.cboAltPhoneOwner.ReadOnly = False
        Me.cboAltPhoneOwner.Size = New System.Drawing.Size(152, 21)
        Me.cboAltPhoneOwner.TabIndex = 9
        Me.cboAltPhoneOwner.Type = Infrastructure.Control.AcceptedType.String
        '
        'txtAltPhone
        '
        Me.txtAltPhone.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsBenefitFamily, "AltPhoneNumber", True))
        Me.txtAltPhone.Location = New System.Drawing.Point(148, 32)
        Me.txtAltPhone.Mask = "(999) 000-0000"
        Me.txtAltPhone.Name = "txtAltPhone"
        Me.txtAltPhone.Size = New System.Drawing.Size(83, 20)
        Me.txtAltPhone.TabIndex = 5
        '
        'txtHomePhone
        '
        Me.txtHomePhone.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.bsBenefitFamily, "HomePhoneNumber", True))
        Me.txtHomePhone.Location = New System.Drawing.Point(148, 10)
        Me.txtHomePhone.Mask = "(999) 000-0000"
        Me.txtHomePhone.Name = "txtHomePhone"
        Me.txtHomePhone.Size = New System.Drawing.Size(83, 20)
        Me.txtHomePhone.TabIndex = 1
        '
        'PhysicalAddressContainerControl
        '
        Me.PhysicalAddressContainerControl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PhysicalAddressContainerControl.Controls.Add(Me.Panel3)
        Me.PhysicalAddressContainerControl.Controls.Add(Me.addressNavigatorPhysical)
        Me.PhysicalAddressContainerControl.Controls.Add(Me.lblPhysicalAddress)
        Me.PhysicalAddressContainerControl.Location = New System.Drawing.Point(0, 186)
        Me.PhysicalAddressContainerControl.Name = "PhysicalAddressContainerControl"
        Me.PhysicalAddressContainerControl.Size = New System.Drawing.Size(390, 300)
        Me.PhysicalAddressContainerControl.TabIndex = 6
        Me.PhysicalAddressContainerControl.TabStop = False
        Me.PhysicalAddressContainerControl.Text = "Physical Address"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.chkRefugee)
        Me.Panel3.Controls.Add(Me.lblEndDateDataPhysical)
        Me.Panel3.Controls.Add(Me.lblEndDatePhysical)
        Me.Panel3.Controls.Add(Me.chkHomeless)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Controls.Add(Me.chkMigrant)
        Me.Panel3.Location = New System.Drawing.Point(0, 48)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(390, 252)
        Me.Panel3.TabIndex = 8
        '
        'chkRefugee
        '
        Me.chkRefugee.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsFamilyAddressPhysical, "RefugeeIn", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.chkRefugee.Location = New System.Drawing.Point(246, 22)
        Me.chkRefugee.Name = "chkRefugee"
        Me.chkRefugee.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkRefugee.Size = New System.Drawing.Size(80, 19)
        Me.chkRefugee.TabIndex = 5
        Me.chkRefugee.Text = "Refugee"
        '
        'chkHomeless
        '
        Me.chkHomeless.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsFamilyAddressPhysical, "HomelessIn", True))
        Me.chkHomeless.Location = New System.Drawing.Point(54, 22)
        Me.chkHomeless.Name = "chkHomeless"
        Me.chkHomeless.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkHomeless.Size = New System.Drawing.Size(80, 19)
        Me.chkHomeless.TabIndex = 3
        Me.chkHomeless.Text = "Homeless"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtZipCodePlus4Physical)
        Me.Panel1.Controls.Add(Me.txtZipCodePhysical)
        Me.Panel1.Controls.Add(Me.txtAddressLine1Physical)
        Me.Panel1.Controls.Add(Me.txtAddressLine2Physical)
        Me.Panel1.Controls.Add(Me.txtApartmentPhysical)
        Me.Panel1.Controls.Add(Me.lblZIPCodePhysical)
        Me.Panel1.Controls.Add(Me.lblCountyPhysical)
        Me.Panel1.Controls.Add(Me.lblStatePhysical)
        Me.Panel1.Controls.Add(Me.lblCityPhysical)
        Me.Panel1.Controls.Add(Me.lblPOBoxPhysical)
        Me.Panel1.Controls.Add(Me.lblApartmentPhysical)
        Me.Panel1.Controls.Add(Me.lblAddressLine2Physical)
        Me.Panel1.Controls.Add(Me.lblAddressLine1Physical)
        Me.Panel1.Controls.Add(Me.cboCountyPhysical)
        Me.Panel1.Controls.Add(Me.lblZipCodePlus4Physical)
        Me.Panel1.Controls.Add(Me.cboStatePhysical)
        Me.Panel1.Controls.Add(Me.txtCityPhysical)
        Me.Panel1.Controls.Add(Me.txtPOBoxPhysical)
        Me.Panel1.Location = New System.Drawing.Point(16, 45)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(332, 200)
        Me.Panel1.TabIndex = 6
        '
        'cboCountyPhysical
        '
        Me.cboCountyPhysical.AllowNull = False
        Me.cboCountyPhysical.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsFamilyAddressPhysical, "CountyNm", True))
        Me.cboCountyPhysical.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountyPhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.cboCountyPhysical.Location = New System.Drawing.Point(102, 175)
        Me.cboCountyPhysical.MyActiveList = Nothing
        Me.cboCountyPhysical.MyList = Nothing
        Me.cboCountyPhysical.Name = "cboCountyPhysical"
        Me.cboCountyPhysical.ReadOnly = False
        Me.cboCountyPhysical.Size = New System.Drawing.Size(208, 21)
        Me.cboCountyPhysical.TabIndex = 9
        Me.cboCountyPhysical.Type = Infrastructure.Control.AcceptedType.String
        '
        'cboStatePhysical
        '
        Me.cboStatePhysical.AllowNull = False
        Me.cboStatePhysical.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsFamilyAddressPhysical, "State", True))
        Me.cboStatePhysical.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatePhysical.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.cboStatePhysical.Location = New System.Drawing.Point(102, 126)
        Me.cboStatePhysical.MyActiveList = Nothing
        Me.cboStatePhysical.MyList = Nothing
        Me.cboStatePhysical.Name = "cboStatePhysical"
        Me.cboStatePhysical.ReadOnly = False
        Me.cboStatePhysical.Size = New System.Drawing.Size(152, 21)
        Me.cboStatePhysical.TabIndex = 7
        Me.cboStatePhysical.Type = Infrastructure.Control.AcceptedType.String
        '
        'chkMigrant
        '
        Me.chkMigrant.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.bsFamilyAddressPhysical, "MigrantIn", True))
        Me.chkMigrant.Location = New System.Drawing.Point(140, 22)
        Me.chkMigrant.Name = "chkMigrant"
        Me.chkMigrant.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkMigrant.Size = New System.Drawing.Size(80, 19)
        Me.chkMigrant.TabIndex = 4
        Me.chkMigrant.Text = "Migrant"
        '
        'addressNavigatorPhysical
        '
        Me.addressNavigatorPhysical.AnyError = False
        Me.addressNavigatorPhysical.AutoScroll = True
        Me.addressNavigatorPhysical.BindingSource = Me.bsFamilyAddressPhysical
        Me.addressNavigatorPhysical.CurrentlyAdding = False
        Me.addressNavigatorPhysical.CurrentlyEditing = False
        Me.addressNavigatorPhysical.DateValue = New Date(CType(0, Long))
        Me.addressNavigatorPhysical.DisplayMember = ""
        Me.addressNavigatorPhysical.Dock = System.Windows.Forms.DockStyle.Top
        Me.addressNavigatorPhysical.Location = New System.Drawing.Point(0, 20)
        Me.addressNavigatorPhysical.MychildNavigator = Nothing
        Me.addressNavigatorPhysical.MyParentNavigator = Nothing
        Me.addressNavigatorPhysical.Name = "addressNavigatorPhysical"
        Me.addressNavigatorPhysical.NavigatorAddIsEnabled = False
        Me.addressNavigatorPhysical.NavigatorAddIsUsed = False
        Me.addressNavigatorPhysical.NavigatorDeleteIsEnabled = False
        Me.addressNavigatorPhysical.NavigatorDeleteIsUsed = False
        Me.addressNavigatorPhysical.NavigatorEditIsEnabled = False
        Me.addressNavigatorPhysical.NavigatorEditIsUsed = False
        Me.addressNavigatorPhysical.NavigatorLabelText = "Eff Date"
        Me.addressNavigatorPhysical.PenEnabled = False
        Me.addressNavigatorPhysical.PenVisible = False
        Me.addressNavigatorPhysical.Size = New System.Drawing.Size(390, 25)
        Me.addressNavigatorPhysical.TabIndex = 7
        Me.addressNavigatorPhysical.TabStop = False
        Me.addressNavigatorPhysical.UseDateTimeOffset = False
        Me.addressNavigatorPhysical.ValueMember = ""
        '
        'MailingAddressContainerControl
        '
        Me.MailingAddressContainerControl.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MailingAddressContainerControl.Controls.Add(Me.Panel4)
        Me.MailingAddressContainerControl.Controls.Add(Me.addressNavigatorMailing)
        Me.MailingAddressContainerControl.Controls.Add(Me.lblMailingAddress)
        Me.MailingAddressContainerControl.Location = New System.Drawing.Point(391, 186)
        Me.MailingAddressContainerControl.Name = "MailingAddressContainerControl"
        Me.MailingAddressContainerControl.Size = New System.Drawing.Size(390, 300)
        Me.MailingAddressContainerControl.TabIndex = 7
        Me.MailingAddressContainerControl.TabStop = False
        Me.MailingAddressContainerControl.Text = "Mailing Address (if different than Physical)"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.btnEndDate)
        Me.Panel4.Controls.Add(Me.lblEndDateDataMailing)
        Me.Panel4.Controls.Add(Me.lblEndDateMailing)
        Me.Panel4.Controls.Add(Me.Panel2)
        Me.hpHelp.SetHelpNavigator(Me.Panel4, System.Windows.Forms.HelpNavigator.Topic)
        Me.Panel4.Location = New System.Drawing.Point(5, 49)
        Me.Panel4.Name = "Panel4"
        Me.hpHelp.SetShowHelp(Me.Panel4, True)
        Me.Panel4.Size = New System.Drawing.Size(385, 251)
        Me.Panel4.TabIndex = 11
        '
        'btnEndDate
        '
        Me.btnEndDate.Location = New System.Drawing.Point(21, 6)
        Me.btnEndDate.Name = "btnEndDate"
        Me.btnEndDate.Size = New System.Drawing.Size(82, 23)
        Me.btnEndDate.TabIndex = 12
        Me.btnEndDate.Text = "Add End Date"
        Me.btnEndDate.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtZipCodePlus4Mailing)
        Me.Panel2.Controls.Add(Me.txtZipCodeMailing)
        Me.Panel2.Controls.Add(Me.txtAddressLine1Mailing)
        Me.Panel2.Controls.Add(Me.txtAddressLine2Mailing)
        Me.Panel2.Controls.Add(Me.txtApartmentMailing)
        Me.Panel2.Controls.Add(Me.lblZIPCodeMailing)
        Me.Panel2.Controls.Add(Me.lblCountyMailing)
        Me.Panel2.Controls.Add(Me.lblStateMailing)
        Me.Panel2.Controls.Add(Me.lblCityMailing)
        Me.Panel2.Controls.Add(Me.lblPOBoxMailing)
        Me.Panel2.Controls.Add(Me.lblApartmentMailing)
        Me.Panel2.Controls.Add(Me.lblAddressLine2Mailing)
        Me.Panel2.Controls.Add(Me.lblAddressLine1Mailing)
        Me.Panel2.Controls.Add(Me.cboCountyMailing)
        Me.Panel2.Controls.Add(Me.lblZipCodePlus4Mailing)
        Me.Panel2.Controls.Add(Me.cboStateMailing)
        Me.Panel2.Controls.Add(Me.txtCityMailing)
        Me.Panel2.Controls.Add(Me.txtPOBoxMailing)
        Me.Panel2.Location = New System.Drawing.Point(21, 43)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(332, 200)
        Me.Panel2.TabIndex = 8
        '
        'cboCountyMailing
        '
        Me.cboCountyMailing.AllowNull = False
        Me.cboCountyMailing.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsFamilyAddressMailing, "CountyNm", True))
        Me.cboCountyMailing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCountyMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.cboCountyMailing.Location = New System.Drawing.Point(102, 175)
        Me.cboCountyMailing.MyActiveList = Nothing
        Me.cboCountyMailing.MyList = Nothing
        Me.cboCountyMailing.Name = "cboCountyMailing"
        Me.cboCountyMailing.ReadOnly = False
        Me.cboCountyMailing.Size = New System.Drawing.Size(208, 21)
        Me.cboCountyMailing.TabIndex = 9
        Me.cboCountyMailing.Type = Infrastructure.Control.AcceptedType.String
        '
        'cboStateMailing
        '
        Me.cboStateMailing.AllowNull = False
        Me.cboStateMailing.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsFamilyAddressMailing, "State", True))
        Me.cboStateMailing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateMailing.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.cboStateMailing.Location = New System.Drawing.Point(102, 126)
        Me.cboStateMailing.MyActiveList = Nothing
        Me.cboStateMailing.MyList = Nothing
        Me.cboStateMailing.Name = "cboStateMailing"
        Me.cboStateMailing.ReadOnly = False
        Me.cboStateMailing.Size = New System.Drawing.Size(152, 21)
        Me.cboStateMailing.TabIndex = 7
        Me.cboStateMailing.Type = Infrastructure.Control.AcceptedType.String
        '
        'addressNavigatorMailing
        '
        Me.addressNavigatorMailing.AnyError = False
        Me.addressNavigatorMailing.BindingSource = Me.bsFamilyAddressMailing
        Me.addressNavigatorMailing.CurrentlyAdding = False
        Me.addressNavigatorMailing.CurrentlyEditing = False
        Me.addressNavigatorMailing.DateValue = New Date(CType(0, Long))
        Me.addressNavigatorMailing.DisplayMember = ""
        Me.addressNavigatorMailing.Dock = System.Windows.Forms.DockStyle.Top
        Me.addressNavigatorMailing.Location = New System.Drawing.Point(0, 20)
        Me.addressNavigatorMailing.MychildNavigator = Nothing
        Me.addressNavigatorMailing.MyParentNavigator = Nothing
        Me.addressNavigatorMailing.Name = "addressNavigatorMailing"
        Me.addressNavigatorMailing.NavigatorAddIsEnabled = False
        Me.addressNavigatorMailing.NavigatorAddIsUsed = False
        Me.addressNavigatorMailing.NavigatorDeleteIsEnabled = False
        Me.addressNavigatorMailing.NavigatorDeleteIsUsed = False
        Me.addressNavigatorMailing.NavigatorEditIsEnabled = False
        Me.addressNavigatorMailing.NavigatorEditIsUsed = False
        Me.addressNavigatorMailing.NavigatorLabelText = "Eff Date"
        Me.addressNavigatorMailing.PenEnabled = False
        Me.addressNavigatorMailing.PenVisible = False
        Me.addressNavigatorMailing.Size = New System.Drawing.Size(390, 25)
        Me.addressNavigatorMailing.TabIndex = 10
        Me.addressNavigatorMailing.TabStop = False
        Me.addressNavigatorMailing.UseDateTimeOffset = False
        Me.addressNavigatorMailing.ValueMember = ""
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'nvgResidency
        '
        Me.nvgResidency.AnyError = False
        Me.nvgResidency.BindingSource = Me.bsResidency
        Me.nvgResidency.CurrentlyAdding = False
        Me.nvgResidency.CurrentlyEditing = False
        Me.nvgResidency.DateValue = New Date(CType(0, Long))
        Me.nvgResidency.DisplayMember = ""
        Me.nvgResidency.Location = New System.Drawing.Point(6, 129)
        Me.nvgResidency.MychildNavigator = Nothing
        Me.nvgResidency.MyParentNavigator = Nothing
        Me.nvgResidency.Name = "nvgResidency"
        Me.nvgResidency.NavigatorAddIsEnabled = True
        Me.nvgResidency.NavigatorAddIsUsed = True
        Me.nvgResidency.NavigatorDeleteIsEnabled = True
        Me.nvgResidency.NavigatorDeleteIsUsed = True
        Me.nvgResidency.NavigatorEditIsEnabled = True
        Me.nvgResidency.NavigatorEditIsUsed = True
        Me.nvgResidency.NavigatorLabelText = "Record Dates"
        Me.nvgResidency.PenEnabled = False
        Me.nvgResidency.PenVisible = False
        Me.nvgResidency.Size = New System.Drawing.Size(772, 25)
        Me.nvgResidency.TabIndex = 2
        Me.nvgResidency.UseDateTimeOffset = False
        Me.nvgResidency.ValueMember = ""
        '
        'bsResidency
        '
        Me.bsResidency.DataMember = "cResidencyList"
        Me.bsResidency.DataSource = Me.bsBenefitFamily
        '
        'btnSignature
        '
        Me.btnSignature.Location = New System.Drawing.Point(6, 158)
        Me.btnSignature.Name = "btnSignature"
        Me.btnSignature.Size = New System.Drawing.Size(75, 23)
        Me.btnSignature.TabIndex = 3
        Me.btnSignature.Text = "S&ignature"
        Me.btnSignature.UseVisualStyleBackColor = True
        '
        'cboProofOfResidency
        '
        Me.cboProofOfResidency.AllowNull = False
        Me.cboProofOfResidency.DataBindings.Add(New System.Windows.Forms.Binding("SelectedValue", Me.bsResidency, "ProofOfAddressCd", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.cboProofOfResidency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProofOfResidency.FormattingEnabled = True
        Me.cboProofOfResidency.Location = New System.Drawing.Point(188, 159)
        Me.cboProofOfResidency.MyActiveList = Nothing
        Me.cboProofOfResidency.MyList = Nothing
        Me.cboProofOfResidency.Name = "cboProofOfResidency"
        Me.cboProofOfResidency.ReadOnly = False
        Me.cboProofOfResidency.Size = New System.Drawing.Size(222, 21)
        Me.cboProofOfResidency.TabIndex = 4
        Me.cboProofOfResidency.Type = Infrastructure.Control.AcceptedType.String
        '
        'cboAffidavitReason
        '
        Me.cboAffidavitReason.AllowNull = True
        Me.cboAffidavitReason.DataBindings.Add(New System.Windows.Forms.Binding("NullableValue", Me.bsResidency, "AffidavitReasonCd", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.cboAffidavitReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAffidavitReason.FormattingEnabled = True
        Me.cboAffidavitReason.Location = New System.Drawing.Point(518, 159)
        Me.cboAffidavitReason.MyActiveList = Nothing
        Me.cboAffidavitReason.MyList = Nothing
        Me.cboAffidavitReason.Name = "cboAffidavitReason"
        Me.cboAffidavitReason.ReadOnly = False
        Me.cboAffidavitReason.Size = New System.Drawing.Size(260, 21)
        Me.cboAffidavitReason.TabIndex = 5
        Me.cboAffidavitReason.Type = Infrastructure.Control.AcceptedType.String
        '
        'FamilyContactAddressView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 550)
        Me.Controls.Add(Me.lblAffadavitReason)
        Me.Controls.Add(Me.lblProofOfAddress)
        Me.Controls.Add(Me.cboAffidavitReason)
        Me.Controls.Add(Me.cboProofOfResidency)
        Me.Controls.Add(Me.AddressTopGroupBox)
        Me.Controls.Add(Me.MailingAddressContainerControl)
        Me.Controls.Add(Me.PhysicalAddressContainerControl)
        Me.Controls.Add(Me.btnSignature)
        Me.Controls.Add(Me.nvgResidency)
        Me.HeaderText = "Contact/Address"
        Me.hpHelp.SetHelpKeyword(Me, "/Clinic_Services_Panels/Family_Intake_Panels/Contact_Address_Panel.htm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "FamilyContactAddressView"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.Text = "1"
        Me.Controls.SetChildIndex(Me.nvgResidency, 0)
        Me.Controls.SetChildIndex(Me.btnSignature, 0)
        Me.Controls.SetChildIndex(Me.PhysicalAddressContainerControl, 0)
        Me.Controls.SetChildIndex(Me.MailingAddressContainerControl, 0)
        Me.Controls.SetChildIndex(Me.AddressTopGroupBox, 0)
        Me.Controls.SetChildIndex(Me.cboProofOfResidency, 0)
        Me.Controls.SetChildIndex(Me.cboAffidavitReason, 0)
        Me.Controls.SetChildIndex(Me.lblProofOfAddress, 0)
        Me.Controls.SetChildIndex(Me.lblAffadavitReason, 0)
        Me.Controls.SetChildIndex(Me.lblmodifiedDate, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        Me.Controls.SetChildIndex(Me.txtFocus, 0)
        CType(Me.bsBenefitFamily, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsFamilyAddressPhysical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsFamilyAddressMailing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AddressTopGroupBox.ResumeLayout(False)
        Me.AddressTopGroupBox.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PhysicalAddressContainerControl.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.MailingAddressContainerControl.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.bsResidency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
