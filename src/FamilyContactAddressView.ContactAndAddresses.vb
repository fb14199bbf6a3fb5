' Drives the family contact and address part of the form: phone and email fields, residency proof,
' and two matching sections for physical and mailing addresses, each bound to its own
' BindingSource and navigator. User edits flow from controls and binding-source events into the
' presenter, which creates, validates and deletes addresses. This code sets each section's
' read-only, tab stop and required-label state to match whether it is being viewed or edited. Each
' address section keeps two Boolean flags. One gates validation during navigation and re-entrant
' updates. The other records that the ZIP text changed, so the ZIP lookup runs once on the next
' Validated event. Navigating locks a section and turns its validation off, while Add or Edit
' unlocks it and turns validation back on.
#Region "Imports"

Imports System.ComponentModel
Imports TALMEBEX.CSViewModule
Imports TALMEBEX.ClinicServicesDataModule
Imports TALMEBEX.ClinicServicesDataModule.Interface
Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface

#End Region

Partial Public Class FamilyContactAddressView
    Inherits Infrastructure.Layout.BaseClass_Form
    Implements IFamilyContactAddressView


#Region "Methods"

#Region "Family Contact"

#Region "Enumerations"

#End Region

#Region "General"

    ''' <summary>
    ''' Locks or unlocks the phone, email and do-not-send controls as a group. The do-not-send box
    ''' is disabled rather than made read-only, so it is inverted. The primary and alternate
    ''' call/text controls depend on whether the matching area code exists.
    ''' </summary>
    Private Sub MakeOtherControlsReadonly(ByVal value As Boolean)

        Me.txtHomePhone.ReadOnly = value
        Me.txtAltPhone.ReadOnly = value
        Me.cboAltPhoneOwner.ReadOnly = value
        Me.txtEmailAddress.ReadOnly = value
        Me.chkDoNotSend.Enabled = Not value

        ' With an area code, the primary controls follow the lock state. Without one they are
        ' left unlocked, and their Enabled bindings from OnLoad control them instead.
        If Not String.IsNullOrEmpty(_presenter.Data.HomePhoneAreaCd) Then
            Me.rdoPrimary.ReadOnly = value
            Me.chkPrimaryCall.ReadOnly = value
            ' When the primary radio's value is True, the text checkbox stays editable even while
            ' the rest of the group is locked; otherwise it follows the lock state.
            If (Not (Me.rdoPrimary.NullableValue)) Then
                Me.chkPrimaryText.ReadOnly = value
            Else
                Me.chkPrimaryText.ReadOnly = False
            End If

        Else
            Me.rdoPrimary.ReadOnly = False
            Me.chkPrimaryCall.ReadOnly = False
            Me.chkPrimaryText.ReadOnly = False
        End If
        If Not String.IsNullOrEmpty(_presenter.Data.AltPhoneAreaCd) Then
            Me.rdoAlternate.ReadOnly = value
            Me.chkAlternateCall.ReadOnly = value
            ' Same rule as for the primary phone: a selected alternate radio keeps its text
            ' checkbox editable whatever the lock state.
            If (Not (Me.rdoAlternate.NullableValue)) Then
                Me.chkAlternateText.ReadOnly = value
            Else
                Me.chkAlternateText.ReadOnly = False
            End If

        Else
            Me.rdoAlternate.ReadOnly = False
            Me.chkAlternateCall.ReadOnly = False
            Me.chkAlternateText.ReadOnly = False
        End If

    End Sub

    ''' <summary>
    ''' Returns this view as a Form, so callers holding only the interface can reach the window
    ''' itself.
    ''' </summary>
    Public Function GetForm() As Form Implements IFamilyContactAddressView.GetForm
        Return Me
    End Function

    ''' <summary>
    ''' Moves focus to txtFocus. The navigation handlers call this before locking fields, so the
    ''' caret does not stay in a field that is about to become read-only.
    ''' </summary>
    Public Sub SetFocus() Implements IFamilyContactAddressView.SetFocus
        Me.txtFocus.Focus()
    End Sub

    ''' <summary>
    ''' Order matters here. The layout is formatted and the form locked first. The Enabled bindings
    ''' for the call/text controls are attached next, and only then is the presenter told the view
    ''' is ready. The base OnLoad runs after that, and focus goes to the home phone box last.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        FormatInitialView()
        ' Each Binding passes True for formatting, so the bound properties on the family record
        ' are converted before they set Enabled. Call and radio controls follow whether a number
        ' exists, and text controls follow the mobile flags.
        Me.rdoPrimary.DataBindings.Add(New Binding("Enabled", bsBenefitFamily, "HomePhoneNumberExist", True))
        Me.chkPrimaryText.DataBindings.Add(New Binding("Enabled", bsBenefitFamily, "IsMobile", True))
        Me.chkPrimaryCall.DataBindings.Add(New Binding("Enabled", bsBenefitFamily, "HomePhoneNumberExist", True))
        Me.rdoAlternate.DataBindings.Add(New Binding("Enabled", bsBenefitFamily, "AlPhoneNumberExist", True))
        Me.chkAlternateText.DataBindings.Add(New Binding("Enabled", bsBenefitFamily, "AltIsMobile", True))
        Me.chkAlternateCall.DataBindings.Add(New Binding("Enabled", bsBenefitFamily, "AlPhoneNumberExist", True))
        _presenter.OnViewReady()
        MyBase.OnLoad(e)
        Me.txtHomePhone.Focus()
    End Sub

    ''' <summary>
    ''' Gives both address navigators the same label and combo sizes and turns on date-offset and
    ''' pen mode. It shows their add, edit and delete buttons as images only, then puts the whole
    ''' form into read-only mode through MakeReadOnly(True).
    ''' </summary>
    Private Sub FormatInitialView()
        Dim navigatorComboSize As New Size(85, 25)
        Dim navigatorLabelSize As New Size(50, 22)
        Me.addressNavigatorPhysical.lblNavigatorLeft.Size = navigatorLabelSize
        Me.addressNavigatorMailing.lblNavigatorLeft.Size = navigatorLabelSize
        Me.addressNavigatorPhysical.cboNavigator.Size = navigatorComboSize
        Me.addressNavigatorMailing.cboNavigator.Size = navigatorComboSize
        Me.addressNavigatorPhysical.UseDateTimeOffset = True
        Me.addressNavigatorPhysical.PenEnabled = True
        Me.addressNavigatorPhysical.PenVisible = True
        Me.addressNavigatorMailing.UseDateTimeOffset = True
        Me.addressNavigatorMailing.PenEnabled = True
        Me.addressNavigatorMailing.PenVisible = True
        Me.addressNavigatorPhysical.BindingNavigatorAddNewItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.addressNavigatorPhysical.BindingNavigatorEditItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.addressNavigatorPhysical.BindingNavigatorDeleteItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.addressNavigatorMailing.BindingNavigatorAddNewItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.addressNavigatorMailing.BindingNavigatorEditItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        Me.addressNavigatorMailing.BindingNavigatorDeleteItem.DisplayStyle = ToolStripItemDisplayStyle.Image
        MakeReadOnly(True)
    End Sub

    ''' <summary>
    ''' Handles the home phone, alternate phone and email boxes. Only clearing a field is acted on
    ''' here: the matching data property is set to an empty string and the family record and form
    ''' are revalidated. Non-empty text is not written by this handler.
    ''' </summary>
    Private Sub txtBenefitFamily_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtEmailAddress.TextChanged, txtAltPhone.TextChanged, txtHomePhone.TextChanged
        If _presenter IsNot Nothing Then
            Dim needsValidation As Boolean = False
            Select Case True
                Case sender Is Me.txtHomePhone
                    If Me.txtHomePhone.Text.Equals(String.Empty) Then
                        _presenter.Data.HomePhoneNumber = String.Empty
                        needsValidation = True
                    ElseIf Me.txtHomePhone.Text = "(   )    -" Then
                        _presenter.Data.HomePhoneNumber = String.Empty
                        needsValidation = True
                    End If
                Case sender Is Me.txtAltPhone
                    If Me.txtAltPhone.Text.Equals(String.Empty) Then
                        _presenter.Data.AltPhoneNumber = String.Empty
                        needsValidation = True
                    ElseIf Me.txtAltPhone.Text = "(   )    -" Then
                        _presenter.Data.AltPhoneNumber = String.Empty
                        needsValidation = True
                    End If
                Case sender Is Me.txtEmailAddress
                    If Me.txtEmailAddress.Text.Equals(String.Empty) Then
                        _presenter.Data.EmailAddress = String.Empty
                        needsValidation = True
                    End If
            End Select
            ' Validation runs in two steps: first the current family record from the binding
            ' source, then the presenter's parameterless Validate for the whole form.
            If needsValidation Then
                _presenter.Validate(CType(bsBenefitFamily.Current, cBenefitFamily))
                _presenter.Validate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Revalidates whenever a property of the current family record changes. It is skipped until
    ''' both a current record and the presenter exist, which protects the events raised while the
    ''' form is still being built.
    ''' </summary>
    Private Sub bsBenefitFamily_CurrentItemChanged(ByVal sender As Object, ByVal e As EventArgs) Handles bsBenefitFamily.CurrentItemChanged
        If bsBenefitFamily.Current IsNot Nothing AndAlso _presenter IsNot Nothing Then
            _presenter.Validate(CType(bsBenefitFamily.Current, cBenefitFamily))
            _presenter.Validate()
        End If
    End Sub

#End Region

#Region "Residency Section"

    ''' <summary>
    ''' Returns Nothing when the residency binding source is missing or has no current item, so
    ''' callers must check before using the result.
    ''' </summary>
    Public ReadOnly Property CurrentResidency() As cResidency
        Get
            Dim residency As cResidency = Nothing
            If bsResidency IsNot Nothing AndAlso bsResidency.Current IsNot Nothing Then
                residency = CType(bsResidency.Current, cResidency)
            End If
            Return residency
        End Get
    End Property

    ''' <summary>
    ''' When the residency section is editable, the proof-of-residency combo is unlocked and its
    ''' label is marked required. The same lock state is passed on to AffidavitReasonRequired.
    ''' </summary>
    Private Sub MakeResidencyReadOnly(ByVal value As Boolean)
        Me.cboProofOfResidency.ReadOnly = value
        Me.extBase.SetRequired(Me.lblProofOfAddress, Not value)
        AffidavitReasonRequired(value)
    End Sub

#End Region

#Region "Address General"

    ''' <summary>
    ''' Runs after a changed ZIP code has been validated. The code "P" selects the physical address,
    ''' and any other code falls through to the mailing address. The presenter applies the ZIP
    ''' change to that address. ResetBindings(False) then refreshes the bound values without
    ''' rebuilding binding metadata, the section is revalidated, and focus moves on to the apartment
    ''' box.
    ''' </summary>
    Private Sub OnZipCodeValidated(ByVal addressTypeCode As String)
        If addressTypeCode = "P" Then
            If CurrentPhysicalAddress IsNot Nothing Then
                _presenter.OnZipCodeChange(CurrentPhysicalAddress)
                bsFamilyAddressPhysical.ResetBindings(False)
                ValidatePhysical()
                Me.txtApartmentPhysical.Focus()
            End If
        ElseIf CurrentMailingAddress IsNot Nothing Then
            _presenter.OnZipCodeChange(CurrentMailingAddress)
            bsFamilyAddressMailing.ResetBindings(False)
            ValidateMailing()
            Me.txtApartmentMailing.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Supplies the presenter-created address as the new list item and resets the state list for
    ''' that address type.
    ''' </summary>
    Private Sub OnAddingNewAddress(ByVal e As AddingNewEventArgs, ByVal addressTypeCd As String)
        e.NewObject = _presenter.CreateAddress(addressTypeCd)
        SetDefaultDataSourceForState(addressTypeCd)
    End Sub

    ''' <summary>
    ''' Reloads the county and state choices for the newly current address from its ZIP code, so the
    ''' combos match the record being shown.
    ''' </summary>
    Private Sub OnChangingCurrentAddress(ByVal e As EventArgs, ByVal currentAddress As cFamilyAddress, ByVal addressTypeCd As String)
        SetDataSourceForCountyState(currentAddress.ZipCode, addressTypeCd)
    End Sub

#End Region

#Region "Physical Address Section"

    ''' <summary>
    ''' Returns Nothing when there is no physical binding source or no current item.
    ''' </summary>
    Public ReadOnly Property CurrentPhysicalAddress() As cFamilyAddress Implements IFamilyContactAddressView.CurrentPhysicalAddress
        Get
            Dim address As cFamilyAddress = Nothing
            If bsFamilyAddressPhysical IsNot Nothing AndAlso bsFamilyAddressPhysical.Current IsNot Nothing Then
                address = CType(bsFamilyAddressPhysical.Current, cFamilyAddress)
            End If
            Return address
        End Get
    End Property

    ''' <summary>
    ''' Scans every physical address and keeps the one with the latest effective date. Because the
    ''' comparison is &gt;=, a later entry in the list wins a tie. An empty list returns Nothing.
    ''' For example, with effective dates on days 5, 9 and 7 of a month, the day-9 address is
    ''' returned.
    ''' </summary>
    Public ReadOnly Property LatestPhysical() As cFamilyAddress
        Get
            Dim latestAddress As cFamilyAddress = Nothing
            Dim latestDate As Nullable(Of DateTime) = Nothing
            For Each address As cFamilyAddress In bsFamilyAddressPhysical.List
                ' The first address seeds latestDate with its own date, so the >= test below is
                ' always true for it and it becomes the first candidate.
                If Not latestDate.HasValue Then
                    latestDate = address.EffectiveDt.DateTime
                End If
                If address.EffectiveDt >= latestDate.Value Then
                    latestAddress = address
                    latestDate = address.EffectiveDt.DateTime
                End If
            Next
            Return latestAddress
        End Get
    End Property

    ''' <summary>
    ''' Switches the physical section between view and edit mode. The migrant, homeless and refugee
    ''' checkboxes are enabled only in edit mode, and every text and combo field is locked and
    ''' removed from tab order when value is True.
    ''' </summary>
    Private Sub MakePhysicalAddressReadOnly(ByVal value As Boolean)

        Me.addressNavigatorPhysical.PenEnabled = Not value
        Me.chkMigrant.Enabled = Not value
        Me.chkHomeless.Enabled = Not value
        Me.chkRefugee.Enabled = Not value
        Me.txtAddressLine1Physical.ReadOnly = value
        Me.txtAddressLine2Physical.ReadOnly = value
        Me.txtApartmentPhysical.ReadOnly = value
        Me.txtCityPhysical.ReadOnly = value
        Me.cboStatePhysical.ReadOnly = value
        Me.txtZipCodePhysical.ReadOnly = value
        Me.txtZipCodePlus4Physical.ReadOnly = value
        Me.cboCountyPhysical.ReadOnly = value

        Me.txtAddressLine1Physical.TabStop = Not value
        Me.txtAddressLine2Physical.TabStop = Not value
        Me.txtApartmentPhysical.TabStop = Not value
        Me.txtCityPhysical.TabStop = Not value
        Me.cboStatePhysical.TabStop = Not value
        Me.txtZipCodePhysical.TabStop = Not value
        Me.txtZipCodePlus4Physical.TabStop = Not value
        Me.cboCountyPhysical.TabStop = Not value

        Me.extBase.SetRequired(Me.lblStatePhysical, Not value)
        Me.extBase.SetRequired(Me.lblZIPCodePhysical, Not value)
        Me.extBase.SetRequired(Me.lblCityPhysical, Not value)
        Me.extBase.SetRequired(Me.lblCountyPhysical, Not value)
        ' The physical PO box is always read-only and never a tab stop, whatever value is passed.
        Me.txtPOBoxPhysical.ReadOnly = True
        Me.txtPOBoxPhysical.TabStop = False
        Me.extBase.SetRequired(Me.lblAddressLine1Physical, Not value)
        Me.PhysicalAddressContainerControl.TabStop = Not value
    End Sub

    Private Sub SetPhysicalAddressLine1RequiredValue()
        If CurrentPhysicalAddress IsNot Nothing AndAlso String.IsNullOrEmpty(CurrentPhysicalAddress.POBox) Then
            Me.extBase.SetRequired(Me.lblAddressLine1Physical, Not IsAddressPhysicalReadonly)
        Else
            Me.extBase.SetRequired(Me.lblAddressLine1Physical, False)
        End If
    End Sub

    ''' <summary>
    ''' Validates the current physical address against the presenter's whole physical list.
    ''' Navigation is allowed only when that check passes, and end dates are updated only for a
    ''' valid list. The form-level validation runs last in either case.
    ''' </summary>
    Private Sub ValidatePhysical()
        Dim isValid As Boolean = _presenter.Validate(CType(bsFamilyAddressPhysical.Current, cFamilyAddress), _presenter.PhysicalAddresses, "P")
        ' The flag is cleared while EnableNavigation is set, so events raised by the navigator do
        ' not start validation again. It is set back to True afterwards even if it was False on
        ' entry.
        _enableValidatePhysical = False
        Me.addressNavigatorPhysical.EnableNavigation = isValid
        _enableValidatePhysical = True
        If isValid Then
            _presenter.UpdateEndDates(_presenter.PhysicalAddresses, "P")
        End If
        _presenter.Validate()
    End Sub

    ''' <summary>
    ''' The ZIP lookup runs only when the ZIP text changed since the last lookup, since TextChanged
    ''' sets _enableValidateZipPhysical. The validation flag is held False during the lookup so the
    ''' binding events it causes do not revalidate in the middle.
    ''' </summary>
    Private Sub txtZipCodePhysical_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtZipCodePhysical.Validated
        If _enableValidatePhysical Then
            _enableValidatePhysical = False
            If _enableValidateZipPhysical Then
                OnZipCodeValidated("P")
                _enableValidateZipPhysical = False
            End If
            _enableValidatePhysical = True
        End If
    End Sub

    ''' <summary>
    ''' Appends the new address, makes it current and unlocks the section for entry. It validates at
    ''' once so required fields show, then disables Add so only one new physical address is being
    ''' entered at a time.
    ''' </summary>
    Private Sub bsFamilyAddressPhysical_AddingNew(ByVal sender As Object, ByVal e As AddingNewEventArgs) Handles bsFamilyAddressPhysical.AddingNew
        OnAddingNewAddress(e, "P")
        SetFocus()
        bsFamilyAddressPhysical.Add(e.NewObject)
        bsFamilyAddressPhysical.MoveLast()
        MakePhysicalAddressReadOnly(False)
        ValidatePhysical()
        Me.txtAddressLine1Physical.Focus()
        Me.addressNavigatorPhysical.NavigatorAddIsEnabled = False
        ' Validation is switched on only after the new record is in place and unlocked.
        _enableValidatePhysical = True
    End Sub

    ''' <summary>
    ''' Focus is moved off the fields before the current address changes. Only a brand-new address
    ''' is validated here, and only when validation is on and the navigator is bound; existing
    ''' addresses are just reloaded for view.
    ''' </summary>
    Private Sub bsFamilyAddressPhysical_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles bsFamilyAddressPhysical.CurrentChanged
        Dim address As cFamilyAddress = CType(bsFamilyAddressPhysical.Current, cFamilyAddress)
        SetFocus()
        If bsFamilyAddressPhysical.Current IsNot Nothing Then
            OnChangingCurrentAddress(e, CType(bsFamilyAddressPhysical.Current, cFamilyAddress), "P")
            If _presenter IsNot Nothing AndAlso _enableValidatePhysical AndAlso Me.addressNavigatorPhysical.BindingSource IsNot Nothing AndAlso address IsNot Nothing AndAlso address.isNew Then
                ValidatePhysical()
                Me.txtAddressLine1Physical.Focus()
            End If
        End If
    End Sub

    Private Sub txtAddressLine1Physical_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddressLine1Physical.TextChanged, txtCityPhysical.TextChanged, txtZipCodePhysical.TextChanged
        If _enableValidatePhysical AndAlso _presenter IsNot Nothing AndAlso CurrentPhysicalAddress IsNot Nothing Then
            Dim needsValidation As Boolean = False
            Select Case True
                Case sender Is Me.txtAddressLine1Physical
                    If Me.txtAddressLine1Physical.Text.Equals(String.Empty) Then
                        CurrentPhysicalAddress.StreetAddrLine1 = String.Empty
                        needsValidation = True
                    End If
                Case sender Is Me.txtCityPhysical
                    If Me.txtCityPhysical.Text.Equals(String.Empty) Then
                        CurrentPhysicalAddress.City = String.Empty
                        needsValidation = True
                    End If
                Case sender Is Me.txtZipCodePhysical
                    _enableValidateZipPhysical = True
                    If Me.txtZipCodePhysical.Text.Equals(String.Empty) Then
                        CurrentPhysicalAddress.ZipCode = String.Empty
                        needsValidation = True
                    End If
            End Select
            If needsValidation Then
                ValidatePhysical()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the refugee family alert only when the last change came from the refugee checkbox.
    ''' The marker is then cleared on every call, so a single checkbox change triggers at most one
    ''' update.
    ''' </summary>
    Private Sub bsFamilyAddressPhysical_CurrentItemChanged(ByVal sender As Object, ByVal e As EventArgs) Handles bsFamilyAddressPhysical.CurrentItemChanged
        If _lastEventControlName = Me.chkRefugee.Name Then
            _presenter.UpdateFamilyAlerts(CSViewModule.Enumerations.FamilyAlertUpdateData.Refugee)
        End If
        _lastEventControlName = String.Empty
    End Sub

    ''' <summary>
    ''' Revalidates whenever an item's property changes while validation is on. Validation may move
    ''' focus, so the active controls of both the form and the physical container are saved first
    ''' and put back afterwards, leaving the user in the field they were editing.
    ''' </summary>
    Private Sub bsFamilyAddressPhysical_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsFamilyAddressPhysical.ListChanged
        If _presenter IsNot Nothing AndAlso _enableValidatePhysical AndAlso e.ListChangedType = ListChangedType.ItemChanged Then
            Dim containerActiveControl As Control
            Dim formActiveControl As Control = MyBase.ActiveControl
            containerActiveControl = Me.PhysicalAddressContainerControl.ActiveControl
            ValidatePhysical()
            MyBase.ActiveControl = formActiveControl
            Me.PhysicalAddressContainerControl.ActiveControl = containerActiveControl
        End If
    End Sub

    ''' <summary>
    ''' Entering a new effective date marks the current address as changed and revalidates, which
    ''' can also update the list's end dates.
    ''' </summary>
    Private Sub addressNavigatorPhysical_DateEntered(ByVal sender As Object, ByVal e As EventArgs(Of DateTime)) Handles addressNavigatorPhysical.DateEntered
        CurrentPhysicalAddress.EffectiveDateChanged = True
        ValidatePhysical()
    End Sub

    ''' <summary>
    ''' After the user confirms, adding and editing are cancelled and the current address is
    ''' captured before RemoveCurrent moves Current to another row. It is then deleted through the
    ''' presenter and removed from the binding source and the family's address list.
    ''' </summary>
    Private Sub addressNavigatorPhysical_DeleteItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorPhysical.DeleteItemClick
        If _presenter.ConfirmDeletion("Physical Address") Then
            Me.addressNavigatorPhysical.CurrentlyAdding = False
            Me.addressNavigatorPhysical.CurrentlyEditing = False
            Dim deletedAddress As cFamilyAddress = CurrentPhysicalAddress
            _presenter.Delete(deletedAddress)
            bsFamilyAddressPhysical.RemoveCurrent()
            _presenter.Data.cFamilyAddressList.Remove(deletedAddress)
            ValidatePhysical()
            ' Whichever remaining physical address is now the latest has its end date cleared. The
            ' end-date label is re-read from its binding, and security is applied again after the
            ' section is locked.
            Dim latestAddress As cFamilyAddress = LatestPhysical
            If latestAddress IsNot Nothing Then
                If latestAddress.EndDt.HasValue Then
                    latestAddress.EndDt = Nothing
                End If
            End If
            MakePhysicalAddressReadOnly(True)
            Me.lblEndDateDataPhysical.DataBindings(0).ReadValue()
            SetPhysicalAddressSecurity()
        End If
    End Sub

    ''' <summary>
    ''' Every navigation action (combo pick, next, previous) follows the same steps. It lets the
    ''' navigator move, turns validation off, moves focus away and locks the section, so browsing
    ''' never validates or edits.
    ''' </summary>
    Private Sub addressNavigatorphysical_cboNavigatorSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorPhysical.cboNavigatorSelectedIndexChanged
        Me.addressNavigatorPhysical.OnCboNavigatorSelectedIndexChanged()
        _enableValidatePhysical = False
        SetFocus()
        MakePhysicalAddressReadOnly(True)
    End Sub

    ''' <summary>
    ''' Edit unlocks the section and validates it before turning the flag back on, so validation
    ''' runs once now and again on later changes.
    ''' </summary>
    Private Sub addressNavigatorPhysical_EditItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorPhysical.EditItemClick
        MakePhysicalAddressReadOnly(False)
        ValidatePhysical()
        Me.txtAddressLine1Physical.Focus()
        _enableValidatePhysical = True
    End Sub

    Private Sub addressNavigatorPhysical_MoveNextItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorPhysical.MoveNextItemClick
        Me.addressNavigatorPhysical.OnMoveNextItemClick()
        _enableValidatePhysical = False
        SetFocus()
        MakePhysicalAddressReadOnly(True)
    End Sub

    Private Sub addressNavigatorPhysical_MovePreviousItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorPhysical.MovePreviousItemClick
        Me.addressNavigatorPhysical.OnMovePreviousItemClick()
        _enableValidatePhysical = False
        SetFocus()
        MakePhysicalAddressReadOnly(True)
    End Sub

#End Region

#Region "Alternate Address Section"

    ''' <summary>
    ''' Returns Nothing when there is no mailing binding source or no current item.
    ''' </summary>
    Public ReadOnly Property CurrentMailingAddress() As cFamilyAddress Implements IFamilyContactAddressView.CurrentMailingAddress
        Get
            Dim address As cFamilyAddress = Nothing
            If bsFamilyAddressMailing IsNot Nothing AndAlso bsFamilyAddressMailing.Current IsNot Nothing Then
                address = CType(bsFamilyAddressMailing.Current, cFamilyAddress)
            End If
            Return address
        End Get
    End Property

    ''' <summary>
    ''' The mailing counterpart of MakePhysicalAddressReadOnly. Unlike the physical section, the
    ''' mailing PO box is editable and its label is also marked required in edit mode.
    ''' </summary>
    Private Sub MakeMailingAddressReadOnly(ByVal value As Boolean)
        Me.addressNavigatorMailing.PenEnabled = Not value
        Me.txtAddressLine1Mailing.ReadOnly = value
        Me.txtAddressLine2Mailing.ReadOnly = value
        Me.txtApartmentMailing.ReadOnly = value
        Me.txtPOBoxMailing.ReadOnly = value
        Me.txtCityMailing.ReadOnly = value
        Me.cboStateMailing.ReadOnly = value
        Me.txtZipCodeMailing.ReadOnly = value
        Me.txtZipCodePlus4Mailing.ReadOnly = value
        Me.cboCountyMailing.ReadOnly = value

        Me.txtAddressLine1Mailing.TabStop = Not value
        Me.txtAddressLine2Mailing.TabStop = Not value
        Me.txtApartmentMailing.TabStop = Not value
        Me.txtPOBoxMailing.TabStop = Not value
        Me.txtCityMailing.TabStop = Not value
        Me.cboStateMailing.TabStop = Not value
        Me.txtZipCodeMailing.TabStop = Not value
        Me.txtZipCodePlus4Mailing.TabStop = Not value
        Me.cboCountyMailing.TabStop = Not value

        Me.extBase.SetRequired(Me.lblStateMailing, Not value)
        Me.extBase.SetRequired(Me.lblZIPCodeMailing, Not value)
        Me.extBase.SetRequired(Me.lblCityMailing, Not value)
        Me.extBase.SetRequired(Me.lblCountyMailing, Not value)

        Me.extBase.SetRequired(Me.lblAddressLine1Mailing, Not value)
        Me.extBase.SetRequired(Me.lblPOBoxMailing, Not value)

        Me.MailingAddressContainerControl.TabStop = Not value
    End Sub

    Private Sub SetMailingAddressLine1RequiredValue()
        If CurrentMailingAddress IsNot Nothing AndAlso String.IsNullOrEmpty(CurrentMailingAddress.POBox) Then
            Me.extBase.SetRequired(Me.lblAddressLine1Mailing, Not IsAddressMailingReadonly)
        Else
            Me.extBase.SetRequired(Me.lblAddressLine1Mailing, False)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the physical ZIP handler, using the mailing flags and the "M" address type.
    ''' </summary>
    Private Sub txtZipCodeMailing_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtZipCodeMailing.Validated
        If _enableValidateMailing Then
            _enableValidateMailing = False
            If _enableValidateZipMailing Then
                OnZipCodeValidated("M")
                _enableValidateZipMailing = False
            End If
            _enableValidateMailing = True
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as the physical AddingNew, except that Add stays enabled. The End
    ''' Date button is enabled only when the new row is the data's current mailing address, has no
    ''' end date, and has an effective date of today or earlier.
    ''' </summary>
    Private Sub bsFamilyAddressMailing_AddingNew(ByVal sender As Object, ByVal e As AddingNewEventArgs) Handles bsFamilyAddressMailing.AddingNew
        OnAddingNewAddress(e, "M")
        SetFocus()
        bsFamilyAddressMailing.Add(e.NewObject)
        bsFamilyAddressMailing.MoveLast()
        MakeMailingAddressReadOnly(False)
        ' The same five-part test is repeated after each mailing change. For example, an
        ' open-ended current address effective today gives Compare <= 0 and enables the button,
        ' while one effective tomorrow gives 1 and disables it.
        Me.btnEndDate.Enabled = CurrentMailingAddress IsNot Nothing AndAlso _presenter.Data IsNot Nothing AndAlso _
            _presenter.Data.CurrentMailingAddress IsNot Nothing AndAlso _
            _presenter.Data.CurrentMailingAddress Is CurrentMailingAddress AndAlso _
            Not CurrentMailingAddress.EndDt.HasValue AndAlso _
            Date.Compare(CurrentMailingAddress.EffectiveDt.Date, Date.Now.Date) <= 0
        ValidateMailing()
        Me.txtAddressLine1Mailing.Focus()
        _enableValidateMailing = True
    End Sub

    ''' <summary>
    ''' Only new mailing addresses are validated when they become current, and only while validation
    ''' is on and the navigator is bound.
    ''' </summary>
    Private Sub bsFamilyAddressMailing_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles bsFamilyAddressMailing.CurrentChanged
        Dim address As cFamilyAddress = CType(bsFamilyAddressMailing.Current, cFamilyAddress)
        SetFocus()
        If bsFamilyAddressMailing.Current IsNot Nothing Then
            OnChangingCurrentAddress(e, CType(bsFamilyAddressMailing.Current, cFamilyAddress), "M")
            If _presenter IsNot Nothing AndAlso _enableValidateMailing AndAlso Me.addressNavigatorMailing.BindingSource IsNot Nothing AndAlso address IsNot Nothing AndAlso address.isNew Then
                ValidateMailing()
                Me.txtAddressLine1Mailing.Focus()
            End If
        End If
    End Sub

    Private Sub txtAddressLine1Mailing_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtAddressLine1Mailing.TextChanged, txtCityMailing.TextChanged, txtPOBoxMailing.TextChanged, txtZipCodeMailing.TextChanged
        If _enableValidateMailing AndAlso _presenter IsNot Nothing AndAlso CurrentMailingAddress IsNot Nothing Then
            Dim needsValidation As Boolean = False
            Select Case True
                Case sender Is Me.txtAddressLine1Mailing
                    If Me.txtAddressLine1Mailing.Text.Equals(String.Empty) Then
                        CurrentMailingAddress.StreetAddrLine1 = String.Empty
                        needsValidation = True
                    End If
                Case sender Is Me.txtPOBoxMailing
                    If Me.txtPOBoxMailing.Text.Equals(String.Empty) Then
                        CurrentMailingAddress.POBox = String.Empty
                        needsValidation = True
                    End If
                Case sender Is Me.txtCityMailing
                    If Me.txtCityMailing.Text.Equals(String.Empty) Then
                        CurrentMailingAddress.City = String.Empty
                        needsValidation = True
                    End If
                Case sender Is Me.txtZipCodeMailing
                    _enableValidateZipMailing = True
                    If Me.txtZipCodeMailing.Text.Equals(String.Empty) Then
                        CurrentMailingAddress.ZipCode = String.Empty
                        needsValidation = True
                    End If
            End Select
            If needsValidation Then
                ValidateMailing()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves and restores the form and container active controls around validation, as in the
    ''' physical section.
    ''' </summary>
    Private Sub bsFamilyAddressMailing_ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Handles bsFamilyAddressMailing.ListChanged
        If _presenter IsNot Nothing AndAlso _enableValidateMailing AndAlso e.ListChangedType = ListChangedType.ItemChanged Then
            Dim containerActiveControl As Control
            Dim formActiveControl As Control = MyBase.ActiveControl
            containerActiveControl = Me.MailingAddressContainerControl.ActiveControl
            ValidateMailing()
            MyBase.ActiveControl = formActiveControl
            Me.MailingAddressContainerControl.ActiveControl = containerActiveControl
        End If
    End Sub

    ''' <summary>
    ''' Marks the effective date as changed and recomputes the End Date button, since the new date
    ''' may move the address into the future or back, then revalidates.
    ''' </summary>
    Private Sub addressNavigatorMailing_DateEntered(ByVal sender As Object, ByVal e As EventArgs(Of DateTime)) Handles addressNavigatorMailing.DateEntered
        CurrentMailingAddress.EffectiveDateChanged = True
        Me.btnEndDate.Enabled = CurrentMailingAddress IsNot Nothing AndAlso _presenter.Data IsNot Nothing AndAlso _
            _presenter.Data.CurrentMailingAddress IsNot Nothing AndAlso _
            _presenter.Data.CurrentMailingAddress Is CurrentMailingAddress AndAlso _
            Not CurrentMailingAddress.EndDt.HasValue AndAlso _
            Date.Compare(CurrentMailingAddress.EffectiveDt.Date, Date.Now.Date) <= 0
        ValidateMailing()
    End Sub

    ''' <summary>
    ''' Captures the address before RemoveCurrent changes Current, deletes it everywhere, and
    ''' recomputes End Date for the newly current row. Unlike the physical section, no remaining
    ''' address has its end date cleared here.
    ''' </summary>
    Private Sub addressNavigatorMailing_DeleteItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorMailing.DeleteItemClick
        If _presenter.ConfirmDeletion("Mailing Address") Then
            Me.addressNavigatorMailing.CurrentlyAdding = False
            Me.addressNavigatorMailing.CurrentlyEditing = False
            Dim deletedAddress As cFamilyAddress = CurrentMailingAddress
            _presenter.Delete(deletedAddress)
            bsFamilyAddressMailing.RemoveCurrent()
            _presenter.Data.cFamilyAddressList.Remove(deletedAddress)
            Me.btnEndDate.Enabled = CurrentMailingAddress IsNot Nothing AndAlso _presenter.Data IsNot Nothing AndAlso _
                _presenter.Data.CurrentMailingAddress IsNot Nothing AndAlso _
                _presenter.Data.CurrentMailingAddress Is CurrentMailingAddress AndAlso _
                Not CurrentMailingAddress.EndDt.HasValue AndAlso _
                Date.Compare(CurrentMailingAddress.EffectiveDt.Date, Date.Now.Date) <= 0
            ValidateMailing()
            MakeMailingAddressReadOnly(True)
            Me.lblEndDateDataMailing.DataBindings(0).ReadValue()
            SetMailingAddressSecurity()
        End If
    End Sub

    ''' <summary>
    ''' Navigating the mailing list turns validation off, moves focus away and locks the section,
    ''' the same as in the physical section.
    ''' </summary>
    Private Sub addressNavigatorMailing_cboNavigatorSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorMailing.cboNavigatorSelectedIndexChanged
        Me.addressNavigatorMailing.OnCboNavigatorSelectedIndexChanged()
        _enableValidateMailing = False
        SetFocus()
        MakeMailingAddressReadOnly(True)
    End Sub

    ''' <summary>
    ''' Unlocks the section, recomputes the End Date button for the shown address, and validates
    ''' before turning validation back on.
    ''' </summary>
    Private Sub addressNavigatorMailing_EditItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorMailing.EditItemClick
        MakeMailingAddressReadOnly(False)
        Me.btnEndDate.Enabled = CurrentMailingAddress IsNot Nothing AndAlso _presenter.Data IsNot Nothing AndAlso _
            _presenter.Data.CurrentMailingAddress IsNot Nothing AndAlso _
            _presenter.Data.CurrentMailingAddress Is CurrentMailingAddress AndAlso _
            Not CurrentMailingAddress.EndDt.HasValue AndAlso _
            Date.Compare(CurrentMailingAddress.EffectiveDt.Date, Date.Now.Date) <= 0
        ValidateMailing()
        Me.txtAddressLine1Mailing.Focus()
        _enableValidateMailing = True
    End Sub

    Private Sub addressNavigatorMailing_MoveNextItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorMailing.MoveNextItemClick
        Me.addressNavigatorMailing.OnMoveNextItemClick()
        _enableValidateMailing = False
        SetFocus()
        MakeMailingAddressReadOnly(True)
    End Sub

    Private Sub addressNavigatorMailing_MovePreviousItemClick(ByVal sender As Object, ByVal e As EventArgs) Handles addressNavigatorMailing.MovePreviousItemClick
        Me.addressNavigatorMailing.OnMovePreviousItemClick()
        _enableValidateMailing = False
        SetFocus()
        MakeMailingAddressReadOnly(True)
    End Sub

#End Region

#End Region

#End Region

End Class
