''' <summary>
''' Contract for the family contact address screen, so callers can drive it without depending on the
''' concrete form.
''' </summary>
Public Interface IFamilyContactAddressView

    Sub BindData()
    Sub BindData(ByVal refresh As Boolean)
    ''' <summary>
    ''' The lookup result is applied to the address named by the address type code.
    ''' </summary>
    Sub SetDataSource(ByVal cZipCodeLookup As TALMEBEX.ZipCodeLookUpController.[Interface].BusinessEntities.cZipCodeLookUp _
                    , ByVal addressTypeCd As String)

    ReadOnly Property CurrentPhysicalAddress() As TALMEBEX.ClinicServicesDataModule.[Interface].BusinessEntities.cFamilyAddress
    ReadOnly Property CurrentMailingAddress() As TALMEBEX.ClinicServicesDataModule.[Interface].BusinessEntities.cFamilyAddress
    Sub PopulateControls()

    Sub MakeReadOnly(ByVal value As Boolean)

    Sub PrepareToClose()
    Sub SetFocus()

    Function GetForm() As System.Windows.Forms.Form

End Interface
