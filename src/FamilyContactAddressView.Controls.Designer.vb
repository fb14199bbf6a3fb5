Partial Class FamilyContactAddressView
    Inherits Infrastructure.Layout.BaseClass_Form
    Implements IFamilyContactAddressView


    Friend WithEvents extBase As Infrastructure.Control.WICExtender
    Friend WithEvents AddressTopGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtAltPhone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtHomePhone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblAlternatePhoneOwner As System.Windows.Forms.Label
    Friend WithEvents lblEmailAddress As System.Windows.Forms.Label
    Friend WithEvents lblAlternatePhoneNumber As System.Windows.Forms.Label
    Friend WithEvents lblHomePhoneNumber As System.Windows.Forms.Label
    Friend WithEvents PhysicalAddressContainerControl As System.Windows.Forms.ContainerControl
    Friend WithEvents lblPhysicalAddress As System.Windows.Forms.Label
    Friend WithEvents MailingAddressContainerControl As System.Windows.Forms.ContainerControl
    Friend WithEvents lblMailingAddress As System.Windows.Forms.Label
    Friend WithEvents lblEndDateDataPhysical As System.Windows.Forms.Label
    Friend WithEvents lblEndDatePhysical As System.Windows.Forms.Label
    Friend WithEvents chkHomeless As System.Windows.Forms.CheckBox
    Friend WithEvents txtAddressLine1Physical As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine2Physical As System.Windows.Forms.TextBox
    Friend WithEvents txtApartmentPhysical As System.Windows.Forms.TextBox
    Friend WithEvents lblZIPCodePhysical As System.Windows.Forms.Label
    Friend WithEvents lblCountyPhysical As System.Windows.Forms.Label
    Friend WithEvents lblStatePhysical As System.Windows.Forms.Label
    Friend WithEvents lblCityPhysical As System.Windows.Forms.Label
    Friend WithEvents lblPOBoxPhysical As System.Windows.Forms.Label
    Friend WithEvents lblApartmentPhysical As System.Windows.Forms.Label
    Friend WithEvents lblAddressLine2Physical As System.Windows.Forms.Label
    Friend WithEvents lblAddressLine1Physical As System.Windows.Forms.Label
    Friend WithEvents cboCountyPhysical As Infrastructure.Control.WICComboBox
    Friend WithEvents lblZipCodePlus4Physical As System.Windows.Forms.Label
    Friend WithEvents cboStatePhysical As Infrastructure.Control.WICComboBox
    Friend WithEvents txtCityPhysical As System.Windows.Forms.TextBox
    Friend WithEvents txtPOBoxPhysical As System.Windows.Forms.TextBox
    Friend WithEvents chkMigrant As System.Windows.Forms.CheckBox
    Friend WithEvents chkRefugee As System.Windows.Forms.CheckBox
    Friend WithEvents txtAddressLine1Mailing As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressLine2Mailing As System.Windows.Forms.TextBox
    Friend WithEvents txtApartmentMailing As System.Windows.Forms.TextBox
    Friend WithEvents lblZIPCodeMailing As System.Windows.Forms.Label
    Friend WithEvents lblCountyMailing As System.Windows.Forms.Label
    Friend WithEvents lblStateMailing As System.Windows.Forms.Label
    Friend WithEvents lblCityMailing As System.Windows.Forms.Label
    Friend WithEvents lblPOBoxMailing As System.Windows.Forms.Label
    Friend WithEvents lblApartmentMailing As System.Windows.Forms.Label
    Friend WithEvents lblAddressLine2Mailing As System.Windows.Forms.Label
    Friend WithEvents lblAddressLine1Mailing As System.Windows.Forms.Label
    Friend WithEvents cboCountyMailing As Infrastructure.Control.WICComboBox
    Friend WithEvents lblZipCodePlus4Mailing As System.Windows.Forms.Label
    Friend WithEvents cboStateMailing As Infrastructure.Control.WICComboBox
    Friend WithEvents txtCityMailing As System.Windows.Forms.TextBox
    Friend WithEvents txtPOBoxMailing As System.Windows.Forms.TextBox
    Friend WithEvents cboAltPhoneOwner As Infrastructure.Control.WICComboBox
    Friend WithEvents lblEndDateDataMailing As System.Windows.Forms.Label
    Friend WithEvents lblEndDateMailing As System.Windows.Forms.Label
    Friend WithEvents bsBenefitFamily As System.Windows.Forms.BindingSource
    Friend WithEvents bsFamilyAddressPhysical As System.Windows.Forms.BindingSource
    Friend WithEvents txtZipCodePlus4Physical As System.Windows.Forms.TextBox
    Friend WithEvents txtZipCodePhysical As System.Windows.Forms.TextBox
    Friend WithEvents txtZipCodePlus4Mailing As System.Windows.Forms.TextBox
    Friend WithEvents txtZipCodeMailing As System.Windows.Forms.TextBox
End Class
