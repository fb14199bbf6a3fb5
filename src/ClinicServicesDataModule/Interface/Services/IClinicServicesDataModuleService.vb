Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

Namespace Global.TALMEBEX.ClinicServicesDataModule.Interface.Services

    ''' <summary>
    ''' Holds the family being worked on and stores it on the clinic server.
    ''' </summary>
    Public Interface IClinicServicesDataModuleService
        ReadOnly Property BenefitFamily() As cBenefitFamily

        ''' <summary>
        ''' Stores the family; afterwards its records count as saved.
        ''' </summary>
        Function SaveBenefitFamily() As Boolean

        ''' <summary>
        ''' Loads the family again as it was last stored.
        ''' </summary>
        Sub RefreshBenefitFamily()
    End Interface

End Namespace

Namespace Global.TALMEBEX.ClinicServicesDataModule.Interface.ClinicProxyService

    ''' <summary>
    ''' The clinic server's proxy; the presenter keeps a field of this type only.
    ''' </summary>
    Public Interface IClinicProxyService
    End Interface

End Namespace
