Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports Microsoft.Practices.EnterpriseLibrary.Validation.Validators
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace Global.TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

    ''' <summary>
    ''' A physical ("P") or mailing ("M") address of the family, in force from its effective date
    ''' until its end date.
    ''' </summary>
    <HasSelfValidation()> _
    Public Class cFamilyAddress
        Inherits cEntityBase

        ''' <summary>
        ''' These fields start as Nothing. ValidateRequiredFields uses IsNullOrWhiteSpace, so
        ''' Nothing, empty and blank text all count as missing.
        ''' </summary>
        Private _streetAddrLine1, _streetAddrLine2, _apartment, _poBox, _city, _state, _zipCode, _zipPlus4, _countyNm As String
        Private _migrantIn, _homelessIn, _refugeeIn As Boolean
        Private _effectiveDt As DateTimeOffset
        ''' <summary>
        ''' Nothing means the address is open-ended. The view clears this on the newest remaining
        ''' physical address after a delete.
        ''' </summary>
        Private _endDt As DateTimeOffset?

        ''' <summary>
        ''' A new address takes effect today.
        ''' </summary>
        Public Sub New(ByVal isNew As Boolean, ByVal familyId As Guid, ByVal addressTypeCd As String)
            ' Passing isNew lets stored records be rebuilt through the same constructor without
            ' counting as new.
            Me.isNew = isNew
            Me.FamilyId = familyId
            Me.AddressTypeCd = addressTypeCd
            ' The effective date is written to the field, not through the property. Construction
            ' therefore raises no PropertyChanged and does not set isChanged. Date.Today is local
            ' midnight, so the offset is the local one.
            _effectiveDt = New DateTimeOffset(Date.Today)
            ' InsertDt keeps the full current moment, while the effective date starts at midnight.
            Me.InsertDt = DateTimeOffset.Now
        End Sub

        ''' <summary>
        ''' These auto-properties raise no change notification. The view sets EffectiveDateChanged
        ''' when a date is entered in the navigator.
        ''' </summary>
        Public Property FamilyId As Guid
        Public Property AddressTypeCd As String
        Public Property InsertDt As DateTimeOffset
        Public Property VoterRegistrationAlert As Boolean
        Public Property EffectiveDateChanged As Boolean

        Public Property StreetAddrLine1() As String
            Get
                Return _streetAddrLine1
            End Get
            Set(ByVal value As String)
                SetValue(_streetAddrLine1, value, "StreetAddrLine1")
            End Set
        End Property

        Public Property StreetAddrLine2() As String
            Get
                Return _streetAddrLine2
            End Get
            Set(ByVal value As String)
                SetValue(_streetAddrLine2, value, "StreetAddrLine2")
            End Set
        End Property

        Public Property Apartment() As String
            Get
                Return _apartment
            End Get
            Set(ByVal value As String)
                SetValue(_apartment, value, "Apartment")
            End Set
        End Property

        Public Property POBox() As String
            Get
                Return _poBox
            End Get
            Set(ByVal value As String)
                SetValue(_poBox, value, "POBox")
            End Set
        End Property

        Public Property City() As String
            Get
                Return _city
            End Get
            Set(ByVal value As String)
                SetValue(_city, value, "City")
            End Set
        End Property

        Public Property State() As String
            Get
                Return _state
            End Get
            Set(ByVal value As String)
                SetValue(_state, value, "State")
            End Set
        End Property

        Public Property ZipCode() As String
            Get
                Return _zipCode
            End Get
            Set(ByVal value As String)
                SetValue(_zipCode, value, "ZipCode")
            End Set
        End Property

        Public Property ZipPlus4() As String
            Get
                Return _zipPlus4
            End Get
            Set(ByVal value As String)
                SetValue(_zipPlus4, value, "ZipPlus4")
            End Set
        End Property

        Public Property CountyNm() As String
            Get
                Return _countyNm
            End Get
            Set(ByVal value As String)
                SetValue(_countyNm, value, "CountyNm")
            End Set
        End Property

        Public Property MigrantIn() As Boolean
            Get
                Return _migrantIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_migrantIn, value, "MigrantIn")
            End Set
        End Property

        Public Property HomelessIn() As Boolean
            Get
                Return _homelessIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_homelessIn, value, "HomelessIn")
            End Set
        End Property

        Public Property RefugeeIn() As Boolean
            Get
                Return _refugeeIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_refugeeIn, value, "RefugeeIn")
            End Set
        End Property

        Public Property EffectiveDt() As DateTimeOffset
            Get
                Return _effectiveDt
            End Get
            Set(ByVal value As DateTimeOffset)
                ' DateTimeOffset equality compares instants. A value that differs only in offset
                ' but names the same moment counts as unchanged, and no events fire.
                SetValue(_effectiveDt, value, "EffectiveDt", "DisplayEffectiveDt")
            End Set
        End Property

        Public Property EndDt() As DateTimeOffset?
            Get
                Return _endDt
            End Get
            Set(ByVal value As DateTimeOffset?)
                ' Setting Nothing on an address that is already open-ended raises nothing. Any
                ' real change also refreshes DisplayEndDt.
                SetValue(_endDt, value, "EndDt", "DisplayEndDt")
            End Set
        End Property

        Public ReadOnly Property DisplayEffectiveDt() As String
            Get
                ' The date is formatted in its own offset, not converted to local time. The "/" in
                ' the pattern becomes the current culture's date separator.
                Return _effectiveDt.ToString("MM/dd/yyyy")
            End Get
        End Property

        Public ReadOnly Property DisplayEndDt() As String
            Get
                ' An open-ended address shows an empty string, not a placeholder date.
                Return If(_endDt.HasValue, _endDt.Value.ToString("MM/dd/yyyy"), String.Empty)
            End Get
        End Property

        ''' <summary>
        ''' Street line 1 (or a P.O. box in its place), city, state, county and ZIP are required.
        ''' </summary>
        <SelfValidation()> _
        Public Sub ValidateRequiredFields(ByVal results As ValidationResults)
            ' Only "P" gives "Physical ". Any other code, including Nothing, is labeled "Mailing
            ' ".
            Dim title As String = If(Me.AddressTypeCd = "P", "Physical ", "Mailing ")
            Dim missingFields As New List(Of String)
            If String.IsNullOrWhiteSpace(_streetAddrLine1) AndAlso String.IsNullOrWhiteSpace(_poBox) Then
                missingFields.Add(title & If(Me.AddressTypeCd = "P", "Address Line 1", "Address Line 1 or P.O. Box"))
            End If
            If String.IsNullOrWhiteSpace(_city) Then
                missingFields.Add(title & "City")
            End If
            If String.IsNullOrWhiteSpace(_state) Then
                missingFields.Add(title & "State")
            End If
            If String.IsNullOrWhiteSpace(_countyNm) Then
                missingFields.Add(title & "County")
            End If
            If String.IsNullOrWhiteSpace(_zipCode) Then
                missingFields.Add(title & "ZIP Code")
            End If
            If missingFields.Count > 0 Then
                ' No result is added when nothing is missing, so a complete address leaves results
                ' unchanged.
                results.AddResult(New WICValidationResult(missingFields, "9001", Me, "Required", Nothing, Nothing))
            End If
        End Sub
    End Class

End Namespace
