Imports TALMEBEX.CSViewModule
Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities
Imports TALMEBEX.ClinicServicesDataModule.Interface
Imports TALMEBEX.Infrastructure.Interface
Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports TALMEBEX.ClinicServicesDataModule.Interface.Services
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Layout

''' <summary>
''' The presenter calls SetFocus before saving, PopulateControls and BindData when ready, and
''' BindData again after a refresh or a successful save.
''' </summary>
Public Interface IFamilyContactAddressView

#Region "Methods"

    Sub OnCurrentChangedFamilyContactAddress()

    Sub OnCurrentChangedMailing()

    Sub SetFocus()

    Sub PopulateControls()

    Sub BindData()

    Sub PrepareToClose()

#End Region

End Interface
