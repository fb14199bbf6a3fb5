Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities

Namespace Global.TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities

    ''' <summary>
    ''' The cities, counties and states that one ZIP code lies in.
    ''' </summary>
    Public Class cZipCodeLookUp
        ''' <summary>
        ''' The lists are created with the object and cannot be replaced, so whoever fills a look-up
        ''' adds to these three lists.
        ''' </summary>
        Public ReadOnly Property cCityList As New ClientList(Of cCity)
        Public ReadOnly Property cCountyList As New ClientList(Of cCounty)
        Public ReadOnly Property cStateList As New ClientList(Of cState)
    End Class

    Public Class cCity
        Public Property CityName As String
    End Class

    Public Class cCounty
        Public Property CountyName As String
    End Class

    ''' <summary>
    ''' The shell's state chooser displays items by StateName, so it takes cState items;
    ''' cStateReadOnly names the same value Name.
    ''' </summary>
    Public Class cState
        Public Property StateAbbreviation As String
        Public Property StateName As String
    End Class

    Public Class cStateReadOnly
        Public Property StateAbbreviation As String
        Public Property Name As String
    End Class

End Namespace

Namespace Global.TALMEBEX.ZipCodeLookUpController.Interface.Services

    Public Interface IZipCodeService
        ''' <summary>
        ''' The ZIP code travels as a number, so leading zeros are lost: 01234 arrives as 1234.
        ''' </summary>
        Function GetZipCodeLookUp(ByVal zipCode As Integer) As cZipCodeLookUp
        Function GetAllStates() As ClientList(Of cStateReadOnly)
    End Interface

End Namespace
