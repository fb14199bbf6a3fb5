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
''' Contract for the family contact address screen, so callers can drive it without depending on the
''' concrete form.
''' </summary>
Public Interface IFamilyContactAddressView

#Region "Methods"

    Sub SetFocus()

    Sub PopulateControls()

    Sub BindData()

    Sub PrepareToClose()

#End Region

    Sub BindData(ByVal refresh As Boolean)
    ''' <summary>
    ''' The lookup result is applied to the address named by the address type code.
    ''' </summary>
    Sub SetDataSource(ByVal cZipCodeLookup As TALMEBEX.ZipCodeLookUpController.[Interface].BusinessEntities.cZipCodeLookUp _
                    , ByVal addressTypeCd As String)

    ReadOnly Property CurrentPhysicalAddress() As TALMEBEX.ClinicServicesDataModule.[Interface].BusinessEntities.cFamilyAddress
    ReadOnly Property CurrentMailingAddress() As TALMEBEX.ClinicServicesDataModule.[Interface].BusinessEntities.cFamilyAddress

    Sub MakeReadOnly(ByVal value As Boolean)

    Function GetForm() As System.Windows.Forms.Form

End Interface
