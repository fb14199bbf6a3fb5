' Presents the family contact and address screen. It gives the view the current family's physical
' and mailing addresses, fills city, county and state from a zip code lookup, and validates phone
' numbers, e-mail, addresses and residency. Each part-specific Validate overload stores its
' ValidationResults in a field. The parameterless Validate later gathers those fields, shows their
' errors and combines them, so it reflects only the last check of each part. When a zip matches
' several values, the choices go to a popup through the root work item's PopupInput and
' PopupOutput state around a globally published event. Saving moves focus, runs the voter
' registration reminder, saves the family and rebinds the view on success.
Imports System.Text
Imports System.Text.RegularExpressions
Imports TALMEBEX.CSViewModule
Imports TALMEBEX.ClinicServicesDataModule.Interface
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface.Services
Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports TALMEBEX.ClinicServicesDataModule.Interface.Services
Imports TALMEBEX.ZipCodeLookUpController
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities
Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities
Imports TALMEBEX.CodeController
Imports TALMEBEX.CodeController.Interface
Imports TALMEBEX.CodeController.Interface.BusinessEntities
Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker

''' <summary>
''' Save, OnRefreshFamily, OnViewReady, PrepareToClose and OnChangingCSUIArea override members of
''' the base presenter, which is typed to IFamilyContactAddressView.
''' </summary>
Public Class FamilyContactAddressViewPresenter
    Inherits ClinicServicePresenter(Of IFamilyContactAddressView)

#Region "Private Variables"

    ''' <summary>
    ''' Rebuilt on each call of the parameterless Validate from whichever part-specific results are
    ''' not Nothing.
    ''' </summary>
    Private _allValidationResults As New ClientList(Of ValidationResults)
    ''' <summary>
    ''' One result set per part, each replaced only by its own Validate overload. Nothing means that
    ''' part has not been checked since construction or, for physical and mailing, since the last
    ''' family refresh.
    ''' </summary>
    Private _benefitFamilyValidationResults, _physicalValidationResults, _
            _mailingValidationResults, _residencyValidationResults As ValidationResults
    Private _familyContactAddressService As ClinicProxyService.IClinicProxyService
    Private _translator As IEntityTranslatorService
    Private _service As IClinicServicesDataModuleService
    Private _systemParmService As SystemParameterController.Interface.Services.ISystemParameterService
    Private _strErrormsg As StringBuilder
    ''' <summary>
    ''' Filled by GetZipCode from the latest lookup for the physical or mailing address type. The
    ''' state arrays below are filled the same way.
    ''' </summary>
    Private _physicalCountyList As cCounty()
    Private _mailingCountyList As cCounty()
    Private _physicalStateList As cState()
    Private _mailingStateList As cState()
    ''' <summary>
    ''' Both generic arrays are set once in OnViewReady from GenericStateList.
    ''' </summary>
    Private _genericPhysicalStateList As cStateReadOnly()
    Private _genericMailingStateList As cStateReadOnly()
    ''' <summary>
    ''' Lazily loaded caches behind ProofResidency and AffidavitReason. Once filled they are not
    ''' reloaded for this presenter.
    ''' </summary>
    Private _proofResidencyList, _affidavitReasonList As ClientList(Of cCode)
    ''' <summary>
    ''' Raised by OnZipCodeChange when a zip matches two or more cities. The global scope lets
    ''' subscribers in any work item receive it.
    ''' </summary>
    <EventPublication("PopupChooseCity", _
            PublicationScope.Global)> _
    Public Event ChooseCity As EventHandler(Of EventArgs)
    ''' <summary>
    ''' Raised when a zip matches two or more counties.
    ''' </summary>
    <EventPublication("PopupChooseCounty", _
            PublicationScope.Global)> _
    Public Event ChooseCounty As EventHandler(Of EventArgs)
    ''' <summary>
    ''' Raised when a zip matches two or more states.
    ''' </summary>
    <EventPublication("PopupChooseState", _
            PublicationScope.Global)> _
    Public Event ChooseState As EventHandler(Of EventArgs)
    ''' <summary>
    ''' Cache for GetAllAltPhoneOwner, filled on the first call.
    ''' </summary>
    Private _altPhoneOwnerList As ClientList(Of cCode)
    Dim addressID As Guid
    Dim contactID As Guid
    ''' <summary>
    ''' Set through the CodeService property setter, so it stays Nothing until that injection has
    ''' run.
    ''' </summary>
    Private _codeService As CodeController.Interface.Services.ICodeService
    Private _zipCodeService As ZipCodeLookUpController.Interface.Services.IZipCodeService

#End Region

#Region "Constructors"

    ''' <summary>
    ''' The data, translator and zip code services come in through the constructor. The code and
    ''' system parameter services arrive later through injected properties, and ZipCodeService can
    ''' replace the zip service the same way.
    ''' </summary>
    Public Sub New(<ServiceDependency()> ByVal service As IClinicServicesDataModuleService, _
            <ServiceDependency()> ByVal translator As IEntityTranslatorService, _
            <ServiceDependency()> ByVal zipCodeService As ZipCodeLookUpController.Interface.Services.IZipCodeService)

        MyBase.New()

        _service = service
        _translator = translator

        _zipCodeService = zipCodeService
    End Sub

#End Region

#Region "Properties"

    <ServiceDependency()>
    Public WriteOnly Property SystemParmService() As SystemParameterController.Interface.Services.ISystemParameterService
        Set(ByVal value As SystemParameterController.Interface.Services.ISystemParameterService)
            _systemParmService = value
        End Set
    End Property

    ''' <summary>
    ''' Every address list, ID and signature list used here is read through this property, so the
    ''' data service must hold a family first.
    ''' </summary>
    Public ReadOnly Property Data() As cBenefitFamily
        Get
            Return _service.BenefitFamily
        End Get
    End Property

    Public ReadOnly Property PhysicalAddresses() As ClientList(Of cFamilyAddress)
        Get
            Return GetFamilyAddressList("P")
        End Get
    End Property

    ''' <summary>
    ''' Filters the full state list down to states whose abbreviation equals the System.StateAbbrev
    ''' parameter. Each read performs a fresh lookup and builds a new list.
    ''' </summary>
    Public ReadOnly Property GenericStateList() As ClientList(Of cStateReadOnly)
        Get
            Dim oStateList As New ClientList(Of cStateReadOnly)
            Dim htState As New Hashtable()

            htState.Add("StateAbbreviation", Me.StateAbbreviationDefault)
            Me._zipCodeService.GetAllStates.FindIntheList(htState, oStateList)

            Return oStateList
        End Get
    End Property

    Public ReadOnly Property MailingAddresses() As ClientList(Of cFamilyAddress)
        Get
            Return GetFamilyAddressList("M")
        End Get
    End Property

    ''' <summary>
    ''' Dropping the physical and mailing results keeps the parameterless Validate from reporting
    ''' errors for the previous family's addresses. Benefit family and residency results are left as
    ''' they are.
    ''' </summary>
    Protected Overrides Sub OnRefreshFamily()
        _physicalValidationResults = Nothing
        _mailingValidationResults = Nothing
        Me.View.BindData()
    End Sub

    ''' <summary>
    ''' Both generic state arrays are filled before PopulateControls and BindData so the view can
    ''' bind to them. GenericStateList is read twice, giving two separate arrays.
    ''' </summary>
    Public Overrides Sub OnViewReady()
        MyBase.OnViewReady()
        Me.GenericPhysicalStateList = Me.GenericStateList.ToArray
        Me.GenericMailingStateList = Me.GenericStateList.ToArray
        Me.PopulateControls()
        Me.View.BindData()
    End Sub

    Protected Overrides Sub PrepareToClose()
        MyBase.PrepareToClose()
        Me.View.PrepareToClose()
    End Sub

    ''' <summary>
    ''' The new address gets the default state and is added straight to the family's list, so
    ''' GetFamilyAddressList returns it at once. Only physical addresses (P) refresh the residency
    ''' alert.
    ''' </summary>
    Public Function CreateAddress(ByVal addressTypeCd As String) As cFamilyAddress
        Dim oFamilyAddress As New cFamilyAddress(True, Me.Data.ID, addressTypeCd)

        oFamilyAddress.State = Me.StateAbbreviationDefault
        Me.Data.cFamilyAddressList.Add(oFamilyAddress)

        If addressTypeCd = "P" Then
            Me.UpdateFamilyAlerts(Enumerations.FamilyAlertUpdateData.Residency)
        End If

        Return oFamilyAddress
    End Function

    Public Function GetAllAltPhoneOwner() As ClientList(Of cCode)

        ' The code list identified by 25 is fetched once. Later calls return the cached list,
        ' which still holds entries of every status.
        If _altPhoneOwnerList Is Nothing Then
            Dim ownerID As Integer = 25
            Me._altPhoneOwnerList = Me._codeService.GetCodeList(ownerID, True).cCodeList
        End If

        Return _altPhoneOwnerList
    End Function

    ''' <summary>
    ''' Keeps only entries whose Status is "A", building a new list and leaving the cached full list
    ''' unchanged.
    ''' </summary>
    Public Function GetActiveAltPhoneOwner() As ClientList(Of cCode)

        Dim oCodeList As New ClientList(Of cCode)
        Dim htCode As New Hashtable

        htCode.Add("Status", "A")
        Me.GetAllAltPhoneOwner.FindIntheList(htCode, oCodeList)

        Return oCodeList
    End Function

    ''' <summary>
    ''' Matches on AddressTypeCd; PhysicalAddresses passes "P" and MailingAddresses passes "M". Each
    ''' call builds a new result list.
    ''' </summary>
    Public Function GetFamilyAddressList( _
            ByVal addressTypeCd As String) As ClientList(Of cFamilyAddress)
        Dim oFamilyAddressList As New ClientList(Of cFamilyAddress)
        Dim htFamilyAddress As New Hashtable()

        htFamilyAddress.Add("AddressTypeCd", addressTypeCd)
        Me.Data.cFamilyAddressList.FindIntheList(htFamilyAddress, oFamilyAddressList)
        Return oFamilyAddressList
    End Function

#End Region

#Region "Methods"

    ''' <summary>
    ''' The zip string is converted to an integer, so "01234" is looked up as 1234. The lookup's
    ''' state and county lists replace the arrays for "P" (physical), while any other type replaces
    ''' the mailing arrays.
    ''' </summary>
    Public Function GetZipCode(ByVal zipCode As String, ByVal addressType As String) As cZipCodeLookUp

        Dim objCZipCodeLookUp As cZipCodeLookUp = _zipCodeService.GetZipCodeLookUp(Convert.ToInt32(zipCode))
        If addressType = "P" Then
            Me.PhysicalStateList = objCZipCodeLookUp.cStateList.ToArray()
            Me.PhysicalCountyList = objCZipCodeLookUp.cCountyList.ToArray()
        Else
            Me.MailingStateList = objCZipCodeLookUp.cStateList.ToArray()
            Me.MailingCountyList = objCZipCodeLookUp.cCountyList.ToArray()
        End If
        Return objCZipCodeLookUp
    End Function

    Public Sub OnZipCodeChange(ByVal address As cFamilyAddress)
        ' Only a non-empty, exactly five-character zip triggers a lookup. Any other value leaves
        ' city, county and state untouched.
        If Not String.IsNullOrEmpty(address.ZipCode) AndAlso _
                 address.ZipCode.Length = 5 Then
            Dim objCZipCodeLookUp As cZipCodeLookUp = Me.GetZipCode(address.ZipCode, address.AddressTypeCd)
            ' Populate City,County and State
            ' Populate City
            Select Case objCZipCodeLookUp.cCityList.Count
                ' Case 1 is tested before Case Is > 0, so the popup branch only runs for two or
                ' more cities.
                Case 0
                    address.City = String.Empty
                Case 1
                    address.City = objCZipCodeLookUp.cCityList(0).CityName
                Case Is > 0
                    ' The candidates go into the shared PopupInput slot, and the choice is read
                    ' from PopupOutput right after the event is raised. This relies on the
                    ' subscriber filling PopupOutput before the event returns. No choice, or a
                    ' blank name, clears the city.
                    Me.WorkItem.RootWorkItem.State("PopupInput") = objCZipCodeLookUp.cCityList
                    RaiseEvent ChooseCity(Me, New EventArgs())
                    Dim chosenCity As cCity = Me.WorkItem.RootWorkItem.State("PopupOutput")
                    If chosenCity IsNot Nothing AndAlso Not String.IsNullOrEmpty(chosenCity.CityName) Then
                        address.City = chosenCity.CityName
                    Else
                        address.City = String.Empty
                    End If
            End Select
            ' Populate County
            Select Case objCZipCodeLookUp.cCountyList.Count
                ' Same pattern as the city: no match clears the county, one match is taken
                ' directly, and two or more go through the ChooseCounty popup.
                Case 0
                    address.CountyNm = String.Empty
                Case 1
                    address.CountyNm = objCZipCodeLookUp.cCountyList(0).CountyName
                Case Is > 0
                    Me.WorkItem.RootWorkItem.State("PopupInput") = objCZipCodeLookUp.cCountyList
                    RaiseEvent ChooseCounty(Me, New EventArgs())
                    Dim chosenCounty As cCounty = Me.WorkItem.RootWorkItem.State("PopupOutput")
                    If chosenCounty IsNot Nothing AndAlso Not String.IsNullOrEmpty(chosenCounty.CountyName) Then
                        address.CountyNm = chosenCounty.CountyName
                    Else
                        address.CountyNm = String.Empty
                    End If
            End Select
            ' Populate State
            Select Case objCZipCodeLookUp.cStateList.Count
                ' States follow the same rule and are stored by abbreviation, not by name.
                Case 0
                    address.State = String.Empty
                Case 1
                    address.State = objCZipCodeLookUp.cStateList(0).StateAbbreviation
                Case Is > 0
                    Me.WorkItem.RootWorkItem.State("PopupInput") = objCZipCodeLookUp.cStateList
                    RaiseEvent ChooseState(Me, New EventArgs())
                    Dim chosenState As cState = Me.WorkItem.RootWorkItem.State("PopupOutput")
                    If chosenState IsNot Nothing AndAlso Not String.IsNullOrEmpty(chosenState.StateAbbreviation) Then
                        address.State = chosenState.StateAbbreviation
                    Else
                        address.State = String.Empty
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string when the parameter is missing, "Endorser" when it exists with no
    ''' text, and its text otherwise.
    ''' </summary>
    Public ReadOnly Property HeadOfHouseHoldLabel() As String
        Get
            Dim label As String = String.Empty
            Dim oSystemParameter As SystemParameterController.Interface.BusinessEntities.cSystemParameter
            oSystemParameter = Me._systemParmService.GetSystemParameter("ClinicServices.HeadofHouseholdLabelToUse")
            If oSystemParameter IsNot Nothing Then
                If String.IsNullOrEmpty(oSystemParameter.CharacterValue) Then
                    label = "Endorser"
                Else
                    label = oSystemParameter.CharacterValue
                End If
            End If
            Return label
        End Get
    End Property

    ''' <summary>
    ''' Fetches the signature capture service from the work item on each call. Passing True makes
    ''' the CAB service lookup raise an error if the service is not registered.
    ''' </summary>
    Public Function GetSignatureFromPad(ByVal request As SignatureCaptureController.Interface.BusinessEntities.SignatureRequest) As SignatureCaptureController.Interface.BusinessEntities.SignatureResponse
        Return Me.WorkItem.Services.Get(Of SignatureCaptureController.Interface.Services.ISignatureCaptureService)(True).GetSignature(request)
    End Function

#End Region

#Region "New Methods"

    ''' <summary>
    ''' New addresses are only queued for deletion when they are not new. This method does not
    ''' remove the address from cFamilyAddressList.
    ''' </summary>
    Public Sub Delete(ByVal entity As cFamilyAddress)
        'Add to the deleted list
        If Not entity.isNew Then
            Me.Data.cFamilyAddressDeletedList.Add(entity)
        End If
    End Sub

    ''' <summary>
    ''' Starts a new result set on each call, so phone or e-mail errors from an earlier call drop
    ''' away once corrected.
    ''' </summary>
    Public Function Validate(ByVal oBenefitFamily As cBenefitFamily) As Boolean
        _benefitFamilyValidationResults = New ValidationResults
        Dim inputFieldBuilder As List(Of String)

        ' Family Home Phone
        If Not String.IsNullOrEmpty(oBenefitFamily.HomePhoneNumber) _
            AndAlso Not (oBenefitFamily.HomePhoneNumber.Trim.Length = 0 _
            Or Replace(oBenefitFamily.HomePhoneNumber, " ", "").Trim.Length = 10) Then
            ' A phone passes when it is blank or has exactly 10 characters once spaces are
            ' removed. For example, "555 123 4567" becomes "5551234567" and passes, while
            ' "555-123-4567" keeps 12 characters and fails with code "9055".
            inputFieldBuilder = New List(Of String)
            inputFieldBuilder.Add("Primary Phone Number")
            Me._benefitFamilyValidationResults.AddResult(New Infrastructure.Interface.BusinessEntities.WICValidationResult(inputFieldBuilder, _
                                    "9055", Me, _
                                    "Primary Phone Number", Nothing, Nothing))
        End If
        'Family Alt Phone
        If Not String.IsNullOrEmpty(oBenefitFamily.AltPhoneNumber) _
            AndAlso Not (oBenefitFamily.AltPhoneNumber.Trim.Length = 0 _
            Or Replace(oBenefitFamily.AltPhoneNumber, " ", "").Trim.Length = 10) Then
            ' The alternate phone uses the same rule and code as the primary phone; only the field
            ' name differs.
            inputFieldBuilder = New List(Of String)
            inputFieldBuilder.Add("Alternate Phone Number")
            Me._benefitFamilyValidationResults.AddResult(New Infrastructure.Interface.BusinessEntities.WICValidationResult(inputFieldBuilder, _
                                                                    "9055", Me, _
                                                                    "Alternate Phone Number", Nothing, Nothing))
        End If

        'Family email address
        If Not String.IsNullOrEmpty(oBenefitFamily.EmailAddress) Then

            ' The local part allows letters, digits, underscore, hyphen and dot. The domain is
            ' dotted labels or a bracketed three-part numeric prefix, ending in 2 to 4 letters or
            ' 1 to 3 digits. An address with no dot after the @ therefore fails.
            Dim strEMailPattern As String = "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$"

            If Not Regex.IsMatch(oBenefitFamily.EmailAddress, strEMailPattern) Then
                inputFieldBuilder = New List(Of String)
                inputFieldBuilder.Add("E-Mail Address")
                Me._benefitFamilyValidationResults.AddResult(New Infrastructure.Interface.BusinessEntities.WICValidationResult(inputFieldBuilder, _
                                                        "9033", Me, _
                                                        "E-Mail Address", Nothing, Nothing))
            End If
        End If
        ' IsValid is true when no result was added above.
        Return Me._benefitFamilyValidationResults.IsValid
    End Function

    ''' <summary>
    ''' Builds a fresh result set for one address. It is stored as the physical results when
    ''' addressTypeCd is exactly "P" and as the mailing results otherwise; the trimmed code only
    ''' chooses the field title prefix.
    ''' </summary>
    Public Function Validate(ByVal currentFamilyAddress As cFamilyAddress, _
            ByVal listFamilyAddress As ClientList(Of cFamilyAddress), _
            ByVal addressTypeCd As String) As Boolean
        Dim count As Integer
        Dim title As String

        Select Case Trim(addressTypeCd)

            Case "M"
                title = "Mailing "

            Case "P"
                title = "Physical "

            Case Else
                title = ""
        End Select

        Dim oValidationResults As New ValidationResults

        ' When either argument is Nothing, the empty result set is still stored, and it counts as
        ' valid.
        If Not (listFamilyAddress Is Nothing Or currentFamilyAddress Is Nothing) Then

            ' If the current address is in the list it matches itself, so a count above one means
            ' another address shares its effective date.
            For Each oFamilyAddress In listFamilyAddress
                If oFamilyAddress.EffectiveDt = currentFamilyAddress.EffectiveDt Then
                    count = count + 1
                End If
            Next
            If count > 1 Then
                Dim inputFieldBuilder As New List(Of String)
                inputFieldBuilder.Add(title & "Effective Date")
                oValidationResults.AddResult(New Infrastructure.Interface.BusinessEntities.WICValidationResult(inputFieldBuilder, _
                                                                         "9006", Me, _
                                                                         "Effective Date", Nothing, Nothing))
            End If
            ' Attribute-based Enterprise Library validation of the address entity is appended
            ' after the duplicate date check.
            oValidationResults.AddAllResults(Microsoft.Practices.EnterpriseLibrary.Validation.Validation.Validate(currentFamilyAddress))

        End If

        If addressTypeCd = "P" Then
            _physicalValidationResults = oValidationResults
        Else
            _mailingValidationResults = oValidationResults
        End If
        Return oValidationResults.IsValid
    End Function

    ''' <summary>
    ''' For each address, finds the nearest other address starting on or after it. When that
    ''' successor is new or changed, the earlier address ends the day before. For example, an
    ''' address starting on day 10 followed by a new one starting on day 40 gets day 39 as its end
    ''' date.
    ''' </summary>
    Public Sub UpdateEndDates(ByRef listFamilyAddress As ClientList(Of cFamilyAddress), _
            ByVal addressTypeCd As String)

        ' Sorting is done on this separate list, so the caller's list is not the one being sorted.
        Dim copyOfList As New ClientList(Of cFamilyAddress)

        For Each address As cFamilyAddress In listFamilyAddress
            copyOfList.Add(address)
        Next

        copyOfList.SortList("EffectiveDt", System.ComponentModel.ListSortDirection.Descending)


        For Each LeftAddress As cFamilyAddress In copyOfList
            Dim oClosestAddress As cFamilyAddress = Nothing
            ' Among other addresses starting on or after LeftAddress, keeps the one with the
            ' earliest effective date. On ties, the one met later wins because the comparison uses
            ' >=.
            For Each RightAddress As cFamilyAddress In copyOfList
                If LeftAddress IsNot RightAddress Then
                    If RightAddress.EffectiveDt >= LeftAddress.EffectiveDt Then
                        If oClosestAddress Is Nothing Then
                            oClosestAddress = RightAddress
                        ElseIf oClosestAddress.EffectiveDt >= RightAddress.EffectiveDt Then
                            oClosestAddress = RightAddress
                        End If
                    End If
                End If
            Next

            ' No successor means LeftAddress is the latest address. For a physical address the
            ' residency alert is refreshed instead of setting an end date.
            If oClosestAddress Is Nothing Then
                If LeftAddress.AddressTypeCd = "P" Then
                    Me.UpdateFamilyAlerts(Enumerations.FamilyAlertUpdateData.Residency)
                End If
            ElseIf oClosestAddress.isChanged OrElse _
                        oClosestAddress.isNew Then

                ' The address already ends the day before its successor, so nothing changes and no
                ' alert is raised.
                If LeftAddress.EndDt IsNot Nothing AndAlso _
                    LeftAddress.EndDt.Value.DateTime.Equals(DateAdd(DateInterval.Day, -1, oClosestAddress.EffectiveDt.DateTime)) Then
                    Continue For
                End If

                ' Physical addresses always get their end date recalculated, overwriting any
                ' existing value.
                If String.Equals(LeftAddress.AddressTypeCd.Trim, _
                     "P", StringComparison.CurrentCultureIgnoreCase) Then
                    LeftAddress.EndDt = DateAdd(DateInterval.Day, -1, oClosestAddress.EffectiveDt.DateTime)
                    ' When both addresses start on the same day, the day before falls earlier than
                    ' the effective date, so the end date is clamped to the effective date itself.
                    If LeftAddress.EndDt < LeftAddress.EffectiveDt Then
                        LeftAddress.EndDt = LeftAddress.EffectiveDt
                    End If
                    Me.UpdateFamilyAlerts(Enumerations.FamilyAlertUpdateData.Residency)

                ElseIf String.Compare(LeftAddress.AddressTypeCd.Trim, _
                                            "M", True) = 0 Then
                    ' Mailing addresses only receive a computed end date when none is set, so an
                    ' end date already present is kept.
                    If LeftAddress.EndDt Is Nothing Then
                        LeftAddress.EndDt = DateAdd(DateInterval.Day, -1, oClosestAddress.EffectiveDt.DateTime)
                        If LeftAddress.EndDt < LeftAddress.EffectiveDt Then
                            LeftAddress.EndDt = LeftAddress.EffectiveDt
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' A Nothing residency stores an empty result set, which counts as valid.
    ''' </summary>
    Public Function Validate(ByVal Residency As cResidency) As Boolean
        If Not Residency Is Nothing Then
            _residencyValidationResults = Microsoft.Practices.EnterpriseLibrary.Validation.Validation.Validate(Residency)
        Else
            _residencyValidationResults = New ValidationResults
        End If
        Return _residencyValidationResults.IsValid
    End Function

    Protected Sub SetViewFocus()
        Me.View.SetFocus()
    End Sub

    ''' <summary>
    ''' Combines only the results stored by the part-specific overloads; a part never checked counts
    ''' as valid. All stored results go to DisplayErrorMessages before the answer is returned, so
    ''' the part checks must run first for the errors to be current.
    ''' </summary>
    Public Function Validate() As Boolean
        Dim benefitFamilyValid As Boolean = True
        Dim physicalAddressValid As Boolean = True
        Dim mailingAddressValid As Boolean = True
        Dim residencyValid As Boolean = True

        _allValidationResults.Clear()

        If Not _benefitFamilyValidationResults Is Nothing Then
            _allValidationResults.Add(_benefitFamilyValidationResults)
            benefitFamilyValid = _benefitFamilyValidationResults.IsValid
        End If

        If Not _physicalValidationResults Is Nothing Then
            _allValidationResults.Add(_physicalValidationResults)
            physicalAddressValid = _physicalValidationResults.IsValid
        End If

        If Not _mailingValidationResults Is Nothing Then
            _allValidationResults.Add(_mailingValidationResults)
            mailingAddressValid = _mailingValidationResults.IsValid
        End If

        If Not _residencyValidationResults Is Nothing Then
            _allValidationResults.Add(_residencyValidationResults)
            residencyValid = _residencyValidationResults.IsValid
        End If

        DisplayErrorMessages(_allValidationResults)

        ' The result equals the AND of all four parts; residency decides it only when the other
        ' three pass.
        If benefitFamilyValid AndAlso _
              physicalAddressValid AndAlso _
              mailingAddressValid Then
            Return residencyValid
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Injected after construction. Code list lookups through _codeService need it to be set first.
    ''' </summary>
    <ServiceDependency()> _
            Public WriteOnly Property CodeService() As CodeController.Interface.Services.ICodeService
        Set(ByVal value As CodeController.Interface.Services.ICodeService)
            Me._codeService = value
        End Set
    End Property

    <ServiceDependency()> _
            Public WriteOnly Property ZipCodeService() As ZipCodeLookUpController.Interface.Services.IZipCodeService
        Set(ByVal value As ZipCodeLookUpController.Interface.Services.IZipCodeService)
            Me._zipCodeService = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the system parameter on every access, with no caching.
    ''' </summary>
    Public ReadOnly Property AreaCodeDefault As String
        Get
            Return Me._systemParmService.GetSystemParameter("System.DefaultAreaCode").CharacterValue
        End Get
    End Property

    ''' <summary>
    ''' Supplies the state for new addresses and the filter for GenericStateList, read fresh on
    ''' every access.
    ''' </summary>
    Public ReadOnly Property StateAbbreviationDefault As String
        Get
            Return Me._systemParmService.GetSystemParameter("System.StateAbbrev").CharacterValue
        End Get
    End Property

    ''' <summary>
    ''' Typed as Array but stored in a typed field, so the assigned array must hold that field's
    ''' element type or the conversion fails at run time; the five properties below work the same
    ''' way.
    ''' </summary>
    Public Property GenericPhysicalStateList() As Array
        Get
            Return Me._genericPhysicalStateList
        End Get
        Set(ByVal value As Array)
            Me._genericPhysicalStateList = value
        End Set
    End Property

    Public Property GenericMailingStateList() As Array
        Get
            Return Me._genericMailingStateList
        End Get
        Set(ByVal value As Array)
            Me._genericMailingStateList = value
        End Set
    End Property

    Public Property PhysicalStateList() As Array
        Get
            Return Me._physicalStateList
        End Get
        Set(ByVal value As Array)
            Me._physicalStateList = value
        End Set
    End Property

    Public Property MailingStateList() As Array
        Get
            Return Me._mailingStateList
        End Get
        Set(ByVal value As Array)
            Me._mailingStateList = value
        End Set
    End Property

    Public Property PhysicalCountyList() As Array
        Get
            Return Me._physicalCountyList
        End Get
        Set(ByVal value As Array)
            Me._physicalCountyList = value
        End Set
    End Property

    Public Property MailingCountyList() As Array
        Get
            Return Me._mailingCountyList
        End Get
        Set(ByVal value As Array)
            Me._mailingCountyList = value
        End Set
    End Property

    ''' <summary>
    ''' CheckVoterRegistration compares this case-insensitively with "YES".
    ''' </summary>
    Public ReadOnly Property UseVoterRegistration() As String
        Get
            Return Me._systemParmService.GetSystemParameter("ClinicServices.UseVoterRegistration").CharacterValue
        End Get
    End Property

    ''' <summary>
    ''' Focus moves and the voter reminder runs before SaveBenefitFamily. The view is rebound only
    ''' when the save reports success.
    ''' </summary>
    Protected Overrides Function Save() As Boolean
        Me.View.SetFocus()
        Me.CheckVoterRegistration()
        Dim rc As Boolean = SaveBenefitFamily()
        If rc Then
            Me.View.BindData()
        End If
        Return rc
    End Function

    ''' <summary>
    ''' Runs the voter registration reminder before the base class handles the area change, so
    ''' leaving the screen also checks new or changed physical addresses.
    ''' </summary>
    <EventSubscription("ChangingCSUIArea", Thread:=ThreadOption.UserInterface)> _
    Public Overrides Sub OnChangingCSUIArea(ByVal sender As Object, ByVal e As Infrastructure.Interface.EventArgs(Of String, Boolean))
        Me.CheckVoterRegistration()
        MyBase.OnChangingCSUIArea(sender, e)
    End Sub

    ''' <summary>
    ''' True only when an access record exists and allows viewing but not editing. Every other path
    ''' reaches the end and returns the Boolean default, False.
    ''' </summary>
    Public Function ReadOnlySecurity() As Boolean

        If Me.Data IsNot Nothing AndAlso Me.Data.CurrentFamilyClinic IsNot Nothing Then

            ' Access is looked up for this family's local agency and clinic.
            Dim oIUnitAccess As IUnitAccess = Me.GetAccess("IN Contact/Address", Me.Data.LocalAgencyId, Me.Data.ClinicId)

            If oIUnitAccess IsNot Nothing AndAlso Not oIUnitAccess.CanEdit AndAlso oIUnitAccess.CanView Then
                Return True
            End If

        End If

    End Function

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Flags each new or changed physical address that is not yet flagged, so the reminder fires
    ''' once per address. The flags are set whether or not the reminder is enabled.
    ''' </summary>
    Private Sub CheckVoterRegistration()
        Dim addressAdded As Boolean
        For Each address As cFamilyAddress In Me.PhysicalAddresses
            If (address.isNew Or address.isChanged) And Not address.VoterRegistrationAlert Then
                addressAdded = True
                address.VoterRegistrationAlert = True
            End If
        Next
        ' The reminder shows only when UseVoterRegistration equals "YES" in any letter case and at
        ' least one address was newly flagged. Its text is error message 10001.
        If UCase(Me.UseVoterRegistration) = "YES" And addressAdded Then
            System.Windows.Forms.MessageBox.Show(Me.WorkItem.Services.Get(Of ErrorMessageController.Interface.Services.IErrorMessageService)().GetErrorMessage(10001).PublicErrorDc.ToString(), "Reminder", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub PopulateControls()
        Me.View.PopulateControls()
    End Sub
#End Region

#Region "Message Handles"

#End Region

#Region "Residency"
    ''' <summary>
    ''' The new residency carries the current family's ID but is not added to any family list here.
    ''' </summary>
    Public Function CreateResidency() As cResidency
        Return New cResidency(True, Me.Data.ID)
    End Function

    ''' <summary>
    ''' A signature image is built from the response on every call, but it is linked and added to
    ''' the family's image list only when a residency is given. The capture time is the local time
    ''' of this call.
    ''' </summary>
    Public Sub SaveSignature(ByVal residency As cResidency, ByVal response As SignatureCaptureController.Interface.BusinessEntities.SignatureResponse)
        'If A signature was captured create the signature image object
        Dim signatureImage As New cSignatureImage(Me.Data.ID)
        'If captured then save it to the object
        If Not response.ImageCapture Is Nothing Then
            ' Without a captured image, the reason code, person type, pad ID and text are still
            ' copied from the response.
            signatureImage.CapturedImage = response.ImageCapture
        End If
        signatureImage.CaptureDt = DateTimeOffset.Now
        signatureImage.NoSignatureReasonCd = response.ReasonCode
        signatureImage.PersonType = response.PersonType
        signatureImage.SPP_ID = response.SPP_ID
        signatureImage.UserText = response.SignaturePadText
        If Not residency Is Nothing Then
            'link the residency to the signature image
            residency.SI_ID = signatureImage.ID

            'Save it to the model list
            Me.Data.cSignatureImageList.Add(signatureImage)
        End If
    End Sub

    Public ReadOnly Property AffidavitReason() As ClientList(Of cCode)
        Get
            ' Code list 24 is fetched once and cached for later reads.
            If Me._affidavitReasonList Is Nothing Then
                Me._affidavitReasonList = Me._codeService.GetCodeList( _
                24, True).cCodeList
            End If
            Return Me._affidavitReasonList
        End Get
    End Property

    ''' <summary>
    ''' Filtered from the cached list on every read, keeping entries whose Status is "A".
    ''' </summary>
    Public ReadOnly Property AffidavitReasonActive() As ClientList(Of cCode)
        Get
            Dim baseCodeList As New ClientList(Of cCode)
            Dim htBaseCode As New Hashtable
            'Read Only means only show active
            htBaseCode.Add("Status", "A")
            Me.AffidavitReason.FindIntheList(htBaseCode, baseCodeList)
            Return baseCodeList
        End Get
    End Property

    Public ReadOnly Property ProofResidency() As ClientList(Of cCode)
        Get
            ' Code list 111 is fetched once and cached; ProofResidencyActive filters it for Status
            ' "A" on each read.
            If Me._proofResidencyList Is Nothing Then
                Me._proofResidencyList = Me._codeService.GetCodeList(111, True).cCodeList
            End If
            Return Me._proofResidencyList
        End Get
    End Property

    Public ReadOnly Property ProofResidencyActive() As ClientList(Of cCode)
        Get
            Dim oCodeList As New ClientList(Of cCode)
            Dim htCode As New Hashtable
            htCode.Add("Status", "A")
            Me.ProofResidency.FindIntheList(htCode, oCodeList)
            Return oCodeList
        End Get
    End Property

#End Region

End Class
