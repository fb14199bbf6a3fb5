' Partial form code for family contact addresses that manages the mailing-address,
' physical-address and residency lists bound through binding sources, plus the text-permission
' radio buttons. Binding-source position and list events drive the same security and validation
' helpers, which ask the presenter for access rights and validation results. The residency flow is
' gated by the shared _enableValidate flag: adding or editing turns it on, while navigating and
' deleting turn it off, so automatic validation runs only while a record is being changed.
' Residency proof of "AFFD" controls whether an affidavit reason and a signature pad capture are
' required.
Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Control
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.SignatureCaptureController.Interface.BusinessEntities

Partial Public Class FamilyContactAddressView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Form

    ''' <summary>
    ''' Returns the mailing address with the latest effective date, or Nothing when the list is
    ''' empty. The first item seeds the comparison date, and because the test is &gt;= a tie goes to
    ''' the later item in the list; with effective days 5, 9, 9 the third item is returned.
    ''' </summary>
    Public ReadOnly Property LatestMailing() As TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities.cFamilyAddress
        Get

            Dim latestMailingInList As cFamilyAddress = Nothing
            Dim effectiveDate As DateTime? = Nothing

            For Each currentAddress As cFamilyAddress In bsFamilyAddressMailing.List

                If (effectiveDate Is Nothing) Then
                    effectiveDate = currentAddress.EffectiveDt.DateTime
                End If

                If currentAddress.EffectiveDt >= effectiveDate.Value Then
                    latestMailingInList = currentAddress
                    effectiveDate = currentAddress.EffectiveDt.DateTime
                End If

            Next

            Return latestMailingInList

        End Get
    End Property

    Private Sub ValidateMailing()

        ' The current mailing entry is validated against every mailing address with type "M".
        ' Navigation is allowed only when it passes, so the user cannot leave an invalid entry.
        Dim validated As Boolean = _presenter.Validate(bsFamilyAddressMailing.Current, _presenter.MailingAddresses, "M")
        ' _enableValidateMailing is cleared while navigation is toggled and is restored straight
        ' after, so code that checks it sees it off only during that change.
        _enableValidateMailing = False
        addressNavigatorMailing.EnableNavigation = validated
        _enableValidateMailing = True
        If validated Then
            _presenter.UpdateEndDates(_presenter.MailingAddresses, "M") ' F15563 - make last mailing address end date equal to the new mailing address effective date
        End If

        ' Runs the presenter's whole-form validation after the mailing-specific check and end-date
        ' update.
        _presenter.Validate()

    End Sub

    Private Sub chkRefugee_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkRefugee.CheckedChanged

        _lastEventControlName = chkRefugee.Name

    End Sub
    Private Sub chkDoNotCall_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetFocus()
    End Sub

    Private Sub chkDoNotSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDoNotSend.Click

        SetFocus()

    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
        ' Runs after the base OnShown so the home phone box gets the initial focus once the form
        ' is visible.
        txtHomePhone.Focus()
    End Sub
    Protected Overrides Sub SetSecurity()
        ' Reapplies access rights for all three navigators, one per bound list, each based on its
        ' own current item.
        SetMailingAddressSecurity()
        SetPhysicalAddressSecurity()
        SetResidencySecurity()
    End Sub

    Private Sub bsFamilyAddressPhysical_PositionChanged(sender As System.Object, e As System.EventArgs) Handles bsFamilyAddressPhysical.PositionChanged
        ' Mono raises this while InitializeComponent runs, before the presenter is set, and while a
        ' new list comes in, before the position is on it.
        If _presenter Is Nothing OrElse (bsFamilyAddressPhysical.Position < 0 AndAlso bsFamilyAddressPhysical.Count > 0) Then Return
        SetPhysicalAddressSecurity()

    End Sub

    Private Sub bsFamilyAddressMailing_PositionChanged(sender As System.Object, e As System.EventArgs) Handles bsFamilyAddressMailing.PositionChanged
        If _presenter Is Nothing OrElse (bsFamilyAddressMailing.Position < 0 AndAlso bsFamilyAddressMailing.Count > 0) Then Return
        ' End-dating is offered only when the form is not read-only, the selected mailing address
        ' is the same object as the data's current mailing address, it has no end date yet, and
        ' its effective date is today or earlier.
        btnEndDate.Enabled = (Not _presenter.ReadOnlySecurity _
                              AndAlso Not CurrentMailingAddress Is Nothing _
                              AndAlso Not _presenter.Data Is Nothing _
                              AndAlso Not _presenter.Data.CurrentMailingAddress Is Nothing _
                              AndAlso _presenter.Data.CurrentMailingAddress Is CurrentMailingAddress _
                              AndAlso Not CurrentMailingAddress.EndDt.HasValue _
                              AndAlso Date.Compare(CurrentMailingAddress.EffectiveDt.Date, Date.Now.Date) <= 0)

        SetMailingAddressSecurity()
    End Sub

    Private Sub SetMailingAddressSecurity()

        ' When an address is selected, access is checked against its insert time converted to
        ' local time, so rights can depend on the record's age; with nothing selected, the general
        ' "IN Contact/Address" access is used.
        Dim access As IUnitAccess = If(Not (CurrentMailingAddress Is Nothing), _presenter.GetAccess("IN Contact/Address", CurrentMailingAddress.InsertDt.ToLocalTime), _presenter.GetAccess("IN Contact/Address"))
        If (Not access Is Nothing) Then
            addressNavigatorMailing.SetSecurity(access.CanAdd, access.CanEdit, access.CanDelete)
            Return
        End If
        ' No access object means add, edit and delete are all turned off.
        addressNavigatorMailing.SetSecurity(False, False, False)

    End Sub
    Private Sub SetPhysicalAddressSecurity()

        ' Same access rule as the mailing navigator, applied to the current physical address.
        Dim access As IUnitAccess = If(Not (CurrentPhysicalAddress Is Nothing), _presenter.GetAccess("IN Contact/Address", CurrentPhysicalAddress.InsertDt.ToLocalTime), _presenter.GetAccess("IN Contact/Address"))
        If (Not access Is Nothing) Then
            addressNavigatorPhysical.SetSecurity(access.CanAdd, access.CanEdit, access.CanDelete)
            Return
        End If

        addressNavigatorPhysical.SetSecurity(False, False, False)

    End Sub
    Private Sub SetResidencySecurity()

        ' Same access rule again, keyed on the current residency's insert time.
        Dim access As IUnitAccess = If(Not (CurrentResidency Is Nothing), _presenter.GetAccess("IN Contact/Address", CurrentResidency.InsertDt.ToLocalTime), _presenter.GetAccess("IN Contact/Address"))
        If (Not access Is Nothing) Then
            nvgResidency.SetSecurity(access.CanAdd, access.CanEdit, access.CanDelete)
            Return
        End If

        nvgResidency.SetSecurity(False, False, False)

    End Sub

    ''' <summary>
    ''' Sets the signature button, the affidavit reason combo and its required marker from the
    ''' current residency's proof code. With nothing selected, all of them are turned off.
    ''' </summary>
    Private Sub AffidavitReasonRequired(ByVal isReadOnly As Boolean)

        Dim requireSignature As Boolean = False
        Dim requireAffidavitReason As Boolean = False

        If Not CurrentResidency Is Nothing Then

            ' A signature is needed only when editing, no signature id is stored yet (missing or
            ' Guid.Empty), and the trimmed proof code is "AFFD". For example, "AFFD " with a
            ' stored signature id needs a reason but no new signature.
            If Not isReadOnly AndAlso (Not CurrentResidency.SI_ID.HasValue OrElse CurrentResidency.SI_ID.Equals(Guid.Empty)) Then
                requireSignature = (Not String.IsNullOrWhiteSpace(CurrentResidency.ProofOfAddressCd) AndAlso CurrentResidency.ProofOfAddressCd.Trim.Equals("AFFD"))
            End If

            requireAffidavitReason = (Not String.IsNullOrWhiteSpace(CurrentResidency.ProofOfAddressCd) AndAlso CurrentResidency.ProofOfAddressCd.Trim.Equals("AFFD"))

        End If

        btnSignature.Enabled = requireSignature

        cboAffidavitReason.Enabled = requireAffidavitReason
        ' The combo follows isReadOnly only while a reason is required. Otherwise it stays
        ' disabled but is not marked read-only.
        cboAffidavitReason.ReadOnly = If(requireAffidavitReason, isReadOnly, False)

        extBase.SetRequired(lblAffadavitReason, (requireAffidavitReason AndAlso Not isReadOnly))

        ' When the proof is no longer an affidavit, any stored signature id and affidavit reason
        ' are cleared so stale affidavit data is not kept.
        If Not requireAffidavitReason AndAlso Not CurrentResidency Is Nothing Then

            If CurrentResidency.SI_ID.HasValue AndAlso Not CurrentResidency.SI_ID.Value.Equals(Guid.Empty) Then
                CurrentResidency.SI_ID = Nothing
            End If

            If Not String.IsNullOrWhiteSpace(CurrentResidency.AffidavitReasonCd) Then
                CurrentResidency.AffidavitReasonCd = String.Empty
                ' The bound controls are refreshed only when the reason text was actually cleared.
                bsResidency.ResetCurrentItem()
            End If

        End If

    End Sub

    Private Sub bsResidency_AddingNew(sender As System.Object, e As System.ComponentModel.AddingNewEventArgs) Handles bsResidency.AddingNew

        ' The presenter builds the new residency, and it is added and selected explicitly so the
        ' editor shows it at once.
        e.NewObject = _presenter.CreateResidency
        SetFocus()
        bsResidency.Add(e.NewObject)
        bsResidency.MoveLast()

        MakeResidencyReadOnly(False)
        cboProofOfResidency.Focus()

        ' The new record is validated before _enableValidate is turned on, so later edits to it
        ' trigger validation through the list events.
        ValidateResidency()

        _enableValidate = True

    End Sub

    Private Sub nvgResidency_DeleteItemClick(sender As System.Object, e As System.EventArgs) Handles nvgResidency.DeleteItemClick

        If _presenter.ConfirmDeletion("Residency") Then

            SetFocus()
            ' The signature image is cleaned up before removal, while CurrentResidency still
            ' points at the record being deleted.
            DeleteSignatureImage()

            nvgResidency.CurrentlyAdding = False
            nvgResidency.CurrentlyEditing = False

            ' The record is captured before Remove because removing it moves the binding source to
            ' another item. The presenter's deleted list then holds the removed record.
            Dim deletedResidency As cResidency = CurrentResidency
            bsResidency.Remove(CurrentResidency)
            _presenter.Data.cResidencyDeletedList.Add(deletedResidency)

            ValidateResidency()

            MakeResidencyReadOnly(True)

            SetResidencySecurity()

        End If

        ' Automatic validation is turned off whether or not the user confirmed the deletion.
        _enableValidate = False

    End Sub

    Private Sub nvgResidency_EditItemClick(sender As System.Object, e As System.EventArgs) Handles nvgResidency.EditItemClick

        _enableValidate = True
        MakeResidencyReadOnly(False)
        cboProofOfResidency.Focus()

    End Sub
    ''' <summary>
    ''' Removes the signature image referenced by the current residency's SI_ID, but only if that
    ''' image is new. Images that were already saved stay in the list.
    ''' </summary>
    Private Sub DeleteSignatureImage()
        If Not (CurrentResidency Is Nothing) Then

            'look for the last signature image references by cResidency
            Dim parameters As Hashtable = New Hashtable

            parameters.Add("ID", CurrentResidency.SI_ID)
            Dim signatureImage As cSignatureImage = _presenter.Data.cSignatureImageList.FindFirstInTheList(parameters)

            If Not (signatureImage Is Nothing) AndAlso signatureImage.isNew Then
                'now remove this created sig image
                _presenter.Data.cSignatureImageList.Remove(signatureImage)
            End If
        End If
    End Sub

    Private Sub ValidateResidency()

        ' Navigation is enabled only when the current residency passes validation. The whole form
        ' is validated afterwards.
        Dim validated As Boolean = _presenter.Validate(CurrentResidency)
        nvgResidency.EnableNavigation = validated

        _presenter.Validate()

    End Sub

    Private Sub bsResidency_CurrentChanged(sender As System.Object, e As System.EventArgs) Handles bsResidency.CurrentChanged

        ' Only new residencies are validated on a current-item change, and only while
        ' _enableValidate is on.
        If Not _presenter Is Nothing AndAlso _enableValidate AndAlso Not CurrentResidency Is Nothing AndAlso CurrentResidency.isNew Then
            ValidateResidency()
        End If

    End Sub
    Private Sub bsResidency_ListChanged(sender As System.Object, e As System.ComponentModel.ListChangedEventArgs) Handles bsResidency.ListChanged
        ' Field edits to an item recheck the affidavit rules as editable and then revalidate.
        ' Other list changes, and any change while _enableValidate is off, are ignored.
        If Not _presenter Is Nothing AndAlso (_enableValidate And e.ListChangedType = System.ComponentModel.ListChangedType.ItemChanged) Then
            Me.AffidavitReasonRequired(False)
            ValidateResidency()
        End If
    End Sub

    Private Sub bsResidency_PositionChanged(sender As Object, e As System.EventArgs) Handles bsResidency.PositionChanged
        ' Same guard as the physical-address handler: events before the presenter exists, or
        ' during a list swap, are ignored.
        If _presenter Is Nothing OrElse (bsResidency.Position < 0 AndAlso bsResidency.Count > 0) Then Return
        SetResidencySecurity()
    End Sub

    Private Sub btnSignature_Click(sender As System.Object, e As System.EventArgs) Handles btnSignature.Click

        ' "ENGL" is used when the output language code is empty.
        Dim langCd As String = If(String.IsNullOrEmpty(_presenter.Data.OutputLanguageCd), "ENGL", _presenter.Data.OutputLanguageCd)
        Dim signatureResponse As SignatureResponse = _presenter.GetSignatureFromPad(GetSignatureRequest("RES", langCd))

        ' A capture counts as successful only when a response came back with a blank error
        ' message. The signature is then saved onto the current residency and the button is
        ' disabled. On failure it stays enabled so the user can retry.
        If Not signatureResponse Is Nothing AndAlso String.IsNullOrWhiteSpace(signatureResponse.ErrorMessage) Then

            _presenter.SaveSignature(CurrentResidency, signatureResponse)
            btnSignature.Enabled = False
            ValidateResidency()

        Else

            btnSignature.Enabled = True

        End If

    End Sub
    ''' <summary>
    ''' Builds a pad request for a non-embedded control with no pad text. The person-type choices
    ''' are an empty entry, the head-of-household label, and "Proxy" when the data has a proxy.
    ''' </summary>
    Private Function GetSignatureRequest(ByVal signatureType As String, ByVal langcd As String) As SignatureRequest
        Dim s_req As New SignatureRequest
        s_req.IsEmbeddedControl = False
        s_req.SignaturePadText = String.Empty

        Dim hohText As String = _presenter.HeadOfHouseHoldLabel

        If s_req.PersonType Is Nothing Then
            s_req.PersonType = New ClientList(Of String)
        Else
            s_req.PersonType.Clear()
        End If

        s_req.PersonType.Add(String.Empty)
        s_req.PersonType.Add(hohText)
        'also add proxy
        If Not _presenter.Data.Proxy Is Nothing Then
            s_req.PersonType.Add("Proxy")
        End If

        s_req.LanguageCd = langcd
        s_req.SignatureType = signatureType
        Return s_req

    End Function
    Private Sub btnEndDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEndDate.Click
        If Not CurrentMailingAddress Is Nothing Then
            ' Sets the end date to the current date and time, then ResetBindings(False) refreshes
            ' the bound values without resetting the list structure. The position event then
            ' recomputes btnEndDate.
            CurrentMailingAddress.EndDt = Date.Now()
            bsFamilyAddressMailing.ResetBindings(False)
        End If
    End Sub

    Private Sub nvgResidency_MovePreviousItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nvgResidency.MovePreviousItemClick
        ' After moving, the record is shown read-only and automatic validation stops until the
        ' user adds or edits again.
        nvgResidency.OnMovePreviousItemClick()
        _enableValidate = False
        SetFocus()
        MakeResidencyReadOnly(True)
    End Sub

    Private Sub nvgResidency_MoveNextItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nvgResidency.MoveNextItemClick
        nvgResidency.OnMoveNextItemClick()
        _enableValidate = False
        SetFocus()
        MakeResidencyReadOnly(True)
    End Sub

    ''' <summary>
    ''' Maps each radio value to the data's text flag. An empty value or Yes sets the flag to
    ''' Nothing, and No sets it to False. The matching checkbox binding is then re-read so it shows
    ''' the new flag.
    ''' </summary>
    Private Sub RadioButtonCheckedChanged(sender As Object, e As System.EventArgs) Handles _
        rdoPrimary.YesNoValueChanged, rdoAlternate.YesNoValueChanged
        If Not CType(sender, Control) Is Nothing Then
            Select Case CType(sender, Control).Name
                Case rdoAlternate.Name
                    'not using the selected property
                    If rdoAlternate.NullableValue Is Nothing Then
                        _presenter.Data.AllowTextAlternateIn = Nothing
                    ElseIf rdoAlternate.NullableValue IsNot Nothing AndAlso rdoAlternate.NullableValue = True Then
                        _presenter.Data.AllowTextAlternateIn = Nothing
                        'if not selected 
                    ElseIf If(rdoAlternate.NullableValue Is Nothing, False, Not (rdoAlternate.NullableValue)) Then
                        _presenter.Data.AllowTextAlternateIn = False
                    End If

                    chkAlternateText.DataBindings("Selected").ReadValue()
                Case rdoPrimary.Name
                    If rdoPrimary.NullableValue Is Nothing Then
                        _presenter.Data.AllowTextIn = Nothing
                    ElseIf rdoPrimary.NullableValue IsNot Nothing AndAlso rdoPrimary.NullableValue = True Then
                        _presenter.Data.AllowTextIn = Nothing
                        'if not selected 
                    ElseIf If(rdoPrimary.NullableValue Is Nothing, False, Not (rdoPrimary.NullableValue)) Then
                        _presenter.Data.AllowTextIn = False
                    End If

                    chkPrimaryText.DataBindings("Selected").ReadValue()
            End Select

        End If
    End Sub

End Class
