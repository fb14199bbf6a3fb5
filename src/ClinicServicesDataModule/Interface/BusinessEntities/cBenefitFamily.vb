Imports TALMEBEX.Infrastructure.Interface

Namespace Global.TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

    ''' <summary>
    ''' The family: its contact data, its addresses, residency records and signature images, and
    ''' what was deleted from them since the last save.
    ''' </summary>
    Public Class cBenefitFamily
        Inherits cEntityBase

        ''' <summary>
        ''' Both phone fields start as empty strings, and the setters store only what PhoneDigits
        ''' returns, which is never Nothing. The Length checks in AreaCode, HomePhoneNumberExist and
        ''' AlPhoneNumberExist rely on this and can run before any number is set.
        ''' </summary>
        Private _homePhoneNumber As String = String.Empty
        Private _altPhoneNumber As String = String.Empty
        ''' <summary>
        ''' The e-mail address and alternate phone owner code start as Nothing until they are set.
        ''' </summary>
        Private _emailAddress, _altPhoneOwnerCd As String
        ''' <summary>
        ''' In these nullable flags, Nothing means the question was not answered. IsMobile and
        ''' AltIsMobile count Nothing as not mobile.
        ''' </summary>
        Private _homePhoneTypeIn, _altPhoneTypeIn, _allowCallIn, _allowTextIn, _allowCallAlternateIn, _allowTextAlternateIn As Boolean?
        Private _doNotMailIn As Boolean

        ''' <summary>
        ''' Physical ("P") and mailing ("M") addresses share this one list. UpdateFamilyAlerts and
        ''' CurrentMailingAddress each pick out their type by AddressTypeCd. The list properties are
        ''' read-only, so callers can add and remove items but cannot replace a list.
        ''' </summary>
        Public ReadOnly Property cFamilyAddressList As New ClientList(Of cFamilyAddress)
        Public ReadOnly Property cFamilyAddressDeletedList As New ClientList(Of cFamilyAddress)
        ''' <summary>
        ''' UpdateFamilyAlerts turns the residency alert on when no record here has a RecordedDt
        ''' date on or after the newest physical address's effective date.
        ''' </summary>
        Public ReadOnly Property cResidencyList As New ClientList(Of cResidency)
        Public ReadOnly Property cResidencyDeletedList As New ClientList(Of cResidency)
        Public ReadOnly Property cSignatureImageList As New ClientList(Of cSignatureImage)

        ''' <summary>
        ''' The area code given to a phone number entered with seven digits.
        ''' </summary>
        Public Property DefaultPhoneNumber As String
        Public Property OutputLanguageCd As String
        ''' <summary>
        ''' The name of the person the family named as its proxy, if any.
        ''' </summary>
        Public Property Proxy As String
        ''' <summary>
        ''' The name of the clinic that serves the family.
        ''' </summary>
        Public Property CurrentFamilyClinic As String
        Public Property ClinicId As Integer
        Public Property LocalAgencyId As Integer

        ''' <summary>
        ''' Ten digits, area code first. Whatever is not a digit is dropped.
        ''' </summary>
        Public Property HomePhoneNumber() As String
            Get
                Return _homePhoneNumber
            End Get
            Set(ByVal value As String)
                ' The value is reduced to digits before SetValue compares it. Entering "(555)
                ' 123-4567" over a stored "5551234567" therefore counts as no change and raises
                ' nothing. The three computed names are notified as well because the area code,
                ' existence flag and mobile flag are all derived from the stored digits.
                SetValue(_homePhoneNumber, PhoneDigits(value), "HomePhoneNumber", "HomePhoneAreaCd", "HomePhoneNumberExist", "IsMobile")
            End Set
        End Property

        Public Property AltPhoneNumber() As String
            Get
                Return _altPhoneNumber
            End Get
            Set(ByVal value As String)
                ' Same as the home number. The notified name "AlPhoneNumberExist" must match the
                ' property below and the view's Enabled bindings, spelling included.
                SetValue(_altPhoneNumber, PhoneDigits(value), "AltPhoneNumber", "AltPhoneAreaCd", "AlPhoneNumberExist", "AltIsMobile")
            End Set
        End Property

        Public ReadOnly Property HomePhoneAreaCd() As String
            Get
                Return AreaCode(_homePhoneNumber)
            End Get
        End Property

        Public ReadOnly Property AltPhoneAreaCd() As String
            Get
                Return AreaCode(_altPhoneNumber)
            End Get
        End Property

        Public ReadOnly Property HomePhoneNumberExist() As Boolean
            Get
                ' Any number of digits counts as existing, even a number too short to carry an
                ' area code.
                Return _homePhoneNumber.Length > 0
            End Get
        End Property

        Public ReadOnly Property AlPhoneNumberExist() As Boolean
            Get
                Return _altPhoneNumber.Length > 0
            End Get
        End Property

        ''' <summary>
        ''' True for Landline, False for Cell/Mobile.
        ''' </summary>
        Public Property HomePhoneTypeIn() As Boolean?
            Get
                Return _homePhoneTypeIn
            End Get
            Set(ByVal value As Boolean?)
                ' IsMobile depends on this type, so it is notified as well.
                SetValue(_homePhoneTypeIn, value, "HomePhoneTypeIn", "IsMobile")
            End Set
        End Property

        Public Property AltPhoneTypeIn() As Boolean?
            Get
                Return _altPhoneTypeIn
            End Get
            Set(ByVal value As Boolean?)
                SetValue(_altPhoneTypeIn, value, "AltPhoneTypeIn", "AltIsMobile")
            End Set
        End Property

        Public ReadOnly Property IsMobile() As Boolean
            Get
                ' The number must exist and its type must have been answered False. A blank number
                ' or an unanswered type gives False, and the view disables the text check box
                ' bound to this.
                Return Me.HomePhoneNumberExist AndAlso _homePhoneTypeIn.HasValue AndAlso Not _homePhoneTypeIn.Value
            End Get
        End Property

        Public ReadOnly Property AltIsMobile() As Boolean
            Get
                Return Me.AlPhoneNumberExist AndAlso _altPhoneTypeIn.HasValue AndAlso Not _altPhoneTypeIn.Value
            End Get
        End Property

        Public Property AllowCallIn() As Boolean?
            Get
                Return _allowCallIn
            End Get
            Set(ByVal value As Boolean?)
                SetValue(_allowCallIn, value, "AllowCallIn")
            End Set
        End Property

        Public Property AllowTextIn() As Boolean?
            Get
                Return _allowTextIn
            End Get
            Set(ByVal value As Boolean?)
                SetValue(_allowTextIn, value, "AllowTextIn")
            End Set
        End Property

        Public Property AllowCallAlternateIn() As Boolean?
            Get
                Return _allowCallAlternateIn
            End Get
            Set(ByVal value As Boolean?)
                SetValue(_allowCallAlternateIn, value, "AllowCallAlternateIn")
            End Set
        End Property

        Public Property AllowTextAlternateIn() As Boolean?
            Get
                Return _allowTextAlternateIn
            End Get
            Set(ByVal value As Boolean?)
                SetValue(_allowTextAlternateIn, value, "AllowTextAlternateIn")
            End Set
        End Property

        Public Property AltPhoneOwnerCd() As String
            Get
                Return _altPhoneOwnerCd
            End Get
            Set(ByVal value As String)
                SetValue(_altPhoneOwnerCd, value, "AltPhoneOwnerCd")
            End Set
        End Property

        Public Property DoNotMailIn() As Boolean
            Get
                Return _doNotMailIn
            End Get
            Set(ByVal value As Boolean)
                SetValue(_doNotMailIn, value, "DoNotMailIn")
            End Set
        End Property

        Public Property EmailAddress() As String
            Get
                Return _emailAddress
            End Get
            Set(ByVal value As String)
                SetValue(_emailAddress, value, "EmailAddress")
            End Set
        End Property

        ''' <summary>
        ''' The mailing address in force: of those effective today or earlier, the latest.
        ''' </summary>
        Public ReadOnly Property CurrentMailingAddress() As cFamilyAddress
            Get
                Dim current As cFamilyAddress = Nothing
                For Each address As cFamilyAddress In Me.cFamilyAddressList
                    ' Addresses that take effect after today are skipped. An empty list, or a list
                    ' holding only physical or future addresses, gives Nothing. For example, with
                    ' mailing addresses effective yesterday and tomorrow, yesterday's is returned.
                    If address.AddressTypeCd = "M" AndAlso address.EffectiveDt.Date <= Date.Today AndAlso _
                            (current Is Nothing OrElse address.EffectiveDt > current.EffectiveDt) Then
                        current = address
                    End If
                Next
                Return current
            End Get
        End Property

        ''' <summary>
        ''' Seven digits take the default area code.
        ''' </summary>
        Private Function PhoneDigits(ByVal value As String) As String
            ' A Nothing value is treated as empty. Every character that Char.IsDigit rejects is
            ' dropped, so "(555) 123-4567" becomes "5551234567".
            Dim digits As New String((If(value, String.Empty)).Where(AddressOf Char.IsDigit).ToArray())
            ' Only exactly seven digits get the default area code prefixed. With
            ' DefaultPhoneNumber "555", "123-4567" becomes "5551234567", while eight or eleven
            ' digits are kept as entered.
            If digits.Length = 7 Then
                digits = Me.DefaultPhoneNumber & digits
            End If
            Return digits
        End Function

        Private Shared Function AreaCode(ByVal phoneNumber As String) As String
            ' More than seven digits gives the first three: "5551234567" gives "555", and
            ' "1234567" gives an empty string. The view leaves the call and text controls unlocked
            ' when this is empty.
            Return If(phoneNumber.Length > 7, phoneNumber.Substring(0, 3), String.Empty)
        End Function
    End Class

    ''' <summary>
    ''' The families a design-time binding source lists.
    ''' </summary>
    Public Class cBenefitFamilyDatasetEntity
        Public ReadOnly Property cBenefitFamilyList As New ClientList(Of cBenefitFamily)
    End Class

    ''' <summary>
    ''' A signature taken on the signature pad, or the reason none was taken.
    ''' </summary>
    Public Class cSignatureImage
        Inherits cEntityBase

        ''' <summary>
        ''' A signature built here is always marked new and tied to the given family.
        ''' </summary>
        Public Sub New(ByVal familyId As Guid)
            Me.isNew = True
            Me.FamilyId = familyId
        End Sub

        ''' <summary>
        ''' These are plain auto-properties, so setting them raises no PropertyChanged and leaves
        ''' isChanged alone, unlike the SetValue-backed members of the other entities.
        ''' </summary>
        Public Property FamilyId As Guid
        Public Property CapturedImage As Byte()
        Public Property CaptureDt As DateTimeOffset
        Public Property NoSignatureReasonCd As String
        Public Property PersonType As String
        Public Property SPP_ID As Integer?
        Public Property UserText As String
    End Class

End Namespace
