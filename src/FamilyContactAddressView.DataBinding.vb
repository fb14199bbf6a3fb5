' Binds a family member's residency records and physical and mailing addresses to binding sources,
' date navigators and combo boxes, taking every list from the injected presenter. The
' parameterless BindData does a full bind: it remembers the current record in each list by ID,
' rebinds the sources and navigators, walks each source back to the remembered record, and then
' loads the county and state lists from that address's zip code or from defaults.
' BindData(refresh) is a lighter rebind that resets the navigators and reapplies the read-only and
' security state. The Presenter property must be set before any of these calls, because each of
' them reads _presenter. PrepareToClose stops list-change events on the two address sources and
' releases them.
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities
Imports System.ComponentModel
Imports TALMEBEX.ZipCodeLookUpController.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Control
Imports TALMEBEX.Infrastructure.Layout
Imports Microsoft.Practices.ObjectBuilder

Partial Public Class FamilyContactAddressView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Form
    Implements IFamilyContactAddressView

#Region " Class Variable Decarations "
#End Region

#Region " Controls "

#End Region

#Region " Binding Sources "

#End Region

#Region " Constructors "
    ''' <summary>
    ''' Constructs view.
    ''' </summary>
    Public Sub New()
        'Call base class constructor
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.TopLevel = False
        ' Mono drops the residency DataMember over the design-time family type, so BindData
        ' binds the family's residency list directly.
        Me.bsResidency.DataSource = Nothing

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Lists residency records by their RecordedDtString text and keeps RecordedDt as the value.
    ''' The binding source is not assigned here.
    ''' </summary>
    Private Sub BindResidencyNavigator()
        With nvgResidency
            .ResetCurrent()
            .EnableNavigation = True
            .DisplayMember = "RecordedDtString"
            .ValueMember = "RecordedDt"
        End With
    End Sub
    ''' <summary>
    ''' Attaches the physical address navigator to bsFamilyAddressPhysical with add, edit and delete
    ''' turned on. Entries are listed by DisplayEffectiveDt and keyed by EffectiveDt. ResetCurrent
    ''' runs first so that no position from an earlier list is kept.
    ''' </summary>
    Private Sub BindAddressPhysicalNavigator()

        With addressNavigatorPhysical
            .ResetCurrent()
            .EnableNavigation = True
            .NavigatorDeleteIsUsed = True
            .NavigatorEditIsUsed = True
            .NavigatorAddIsUsed = True
            .BindingSource = bsFamilyAddressPhysical
            .DisplayMember = "DisplayEffectiveDt"
            .ValueMember = "EffectiveDt"

        End With
    End Sub
    ''' <summary>
    ''' Mailing counterpart of BindAddressPhysicalNavigator, attached to bsFamilyAddressMailing with
    ''' the same members and buttons.
    ''' </summary>
    Private Sub BindAddressMailingNavigator()

        With addressNavigatorMailing
            .ResetCurrent()
            .EnableNavigation = True
            .NavigatorDeleteIsUsed = True
            .NavigatorEditIsUsed = True
            .NavigatorAddIsUsed = True
            .BindingSource = bsFamilyAddressMailing
            .DisplayMember = "DisplayEffectiveDt"
            .ValueMember = "EffectiveDt"
        End With
    End Sub
    ''' <summary>
    ''' Gives the alternate phone owner combo the presenter's full list and its active-only list.
    ''' AssignedCd is stored as the value and LongDc is shown.
    ''' </summary>
    Private Sub BindAltPhoneOwner()
        With cboAltPhoneOwner
            .MyList = _presenter.GetAllAltPhoneOwner
            .MyActiveList = _presenter.GetActiveAltPhoneOwner
            .ValueMember = "AssignedCd"
            .DisplayMember = "LongDc"
        End With
    End Sub

#End Region

#Region " IFamilyContactAddressView Members "

    'Display current 'selected' family member's data.
    Public Sub BindData(ByVal refresh As Boolean) Implements IFamilyContactAddressView.BindData
        ' Navigators are reset before their sources get new lists, so no stale position survives
        ' the rebind.
        nvgResidency.ResetCurrent()
        addressNavigatorMailing.ResetCurrent()
        addressNavigatorPhysical.ResetCurrent()
        Me.bsBenefitFamily.DataSource = _presenter.Data
        ' The residency list is bound directly, as the constructor's note requires.
        Me.bsResidency.DataSource = _presenter.Data.cResidencyList
        Me.bsFamilyAddressPhysical.DataSource = _presenter.PhysicalAddresses
        Me.bsFamilyAddressMailing.DataSource = _presenter.MailingAddresses
        ' In this refresh path, the residency navigator is reattached to bsResidency explicitly.
        nvgResidency.BindingSource = bsResidency
        ' Locks the address and residency editors first. MakeOtherControlsReadonly then applies
        ' the presenter's ReadOnlySecurity to the remaining controls.
        MakeReadOnly(True)
        MakeOtherControlsReadonly(_presenter.ReadOnlySecurity)
        SetSecurity()
    End Sub

    Public Sub BindData() Implements IFamilyContactAddressView.BindData

        BindAltPhoneOwner()

        ' Copies the default area code onto the family data before binding, so the bound controls
        ' show it.
        _presenter.Data.DefaultPhoneNumber = _presenter.AreaCodeDefault

        Me.bsBenefitFamily.DataSource = _presenter.Data
        Me.bsResidency.DataSource = _presenter.Data.cResidencyList

        ' The current record IDs are captured before the sources are rebound, because replacing a
        ' DataSource moves the position. Guid.Empty means nothing was selected, and the scans
        ' below are then skipped.
        Dim physicalAddressID As System.Guid = Guid.Empty
        If CurrentPhysicalAddress IsNot Nothing Then
            physicalAddressID = CurrentPhysicalAddress.ID
        End If

        Dim mailingAddressID As System.Guid = Guid.Empty
        If CurrentMailingAddress IsNot Nothing Then
            mailingAddressID = CurrentMailingAddress.ID
        End If

        Dim residencyID As System.Guid = Guid.Empty
        If CurrentResidency IsNot Nothing Then
            residencyID = CurrentResidency.ID
        End If

        ' 1. Bind the Binding Sources
        Me.bsFamilyAddressPhysical.DataSource = _presenter.PhysicalAddresses
        Me.bsFamilyAddressMailing.DataSource = _presenter.MailingAddresses

        ' 2. Bind the Navigator cbo
        BindAddressPhysicalNavigator()
        BindAddressMailingNavigator()
        BindResidencyNavigator()


        ' 3. Optionally move currency
        If _presenter.PhysicalAddresses.Count > 0 Then

            ' Example of the scan with three addresses where the remembered one is third: at count
            ' 0 the current record is the first, so MoveNext; at count 1 the second, so MoveNext;
            ' at count 2 the ID matches and the loop exits. If the ID is not found, MoveNext stops
            ' at the last record, so currency ends there.
            If Not physicalAddressID = Guid.Empty Then

                Me.bsFamilyAddressPhysical.MoveFirst()

                For count As Integer = 0 To Me.bsFamilyAddressPhysical.Count - 1
                    If CurrentPhysicalAddress.ID = physicalAddressID Then
                        Exit For
                    Else
                        Me.bsFamilyAddressPhysical.MoveNext()
                    End If
                Next

            End If
            ' Runs whenever physical addresses exist, even with no remembered ID. In that case the
            ' lookup uses the zip code of whichever record is current.
            SetDataSourceForCountyState(CurrentPhysicalAddress.ZipCode, "P")

        Else
            ' With no physical addresses, the state combo falls back to the generic list.
            SetDefaultDataSourceForState("P")
        End If

        If _presenter.MailingAddresses.Count > 0 Then

            If Not mailingAddressID = Guid.Empty Then

                Me.bsFamilyAddressMailing.MoveFirst()

                For count As Integer = 0 To Me.bsFamilyAddressMailing.Count - 1
                    If CurrentMailingAddress.ID = mailingAddressID Then
                        Exit For
                    Else
                        Me.bsFamilyAddressMailing.MoveNext()
                    End If
                Next

            End If
            SetDataSourceForCountyState(CurrentMailingAddress.ZipCode, "M")

        Else
            SetDefaultDataSourceForState("M")
        End If
        ' The loop is bounded by the residency list's count, which matches bsResidency's count
        ' because the source is bound to that same list.
        If _presenter.Data.cResidencyList.Count > 0 AndAlso Not residencyID = Guid.Empty Then
            Me.bsResidency.MoveFirst()
            ' As in the address scans, an empty ID leaves currency on the first record.
            For count As Integer = 0 To _presenter.Data.cResidencyList.Count - 1
                If CurrentResidency.ID = residencyID Then
                    Exit For
                Else
                    Me.bsResidency.MoveNext()
                End If
            Next

        End If
        ' Read-only state is reapplied after currency moves, so it reflects the final records.
        MakeReadOnly(True)
        MakeOtherControlsReadonly(_presenter.ReadOnlySecurity)

        ' End Date is enabled only when all of these hold: the user is not under read-only
        ' security; a mailing address is current in the view; the presenter's current mailing
        ' address is the same object; it has no end date; and its effective date is today or
        ' earlier. For example, an address effective tomorrow leaves the button disabled.
        Me.btnEndDate.Enabled = Not Me._presenter.ReadOnlySecurity AndAlso _
                                    Not Me.CurrentMailingAddress Is Nothing AndAlso _
                                    Not Me._presenter.Data Is Nothing AndAlso _
                                    Not Me._presenter.Data.CurrentMailingAddress Is Nothing AndAlso _
                                    Me._presenter.Data.CurrentMailingAddress Is Me.CurrentMailingAddress AndAlso _
                                    Me.CurrentMailingAddress.EndDt.HasValue = False AndAlso _
                                    (Me.CurrentMailingAddress.EffectiveDt.Date <= Date.Now.Date)

    End Sub

    ''' <summary>
    ''' Fills the affidavit reason and proof of residency combos. Each gets a full list and an
    ''' active list, with AssignedCd as the value and LongDc shown.
    ''' </summary>
    Private Sub PopulateControls() Implements IFamilyContactAddressView.PopulateControls
        With Me.cboAffidavitReason
            .DisplayMember = "LongDc"
            .ValueMember = "AssignedCd"
            .MyActiveList = _presenter.AffidavitReasonActive
            .MyList = _presenter.AffidavitReason
        End With
        With Me.cboProofOfResidency
            .DisplayMember = "LongDc"
            .ValueMember = "AssignedCd"
            .MyList = _presenter.ProofResidency
            .MyActiveList = _presenter.ProofResidencyActive
        End With
    End Sub

    'Remove all structures that may keep a reference to this object to avoid memory leaks
    Private Sub PrepareToClose() Implements IFamilyContactAddressView.PrepareToClose
        'Remove event handlers if any

        'Take this view off all Listchanged events
        If Not Me.bsFamilyAddressMailing Is Nothing Then
            ' Turning off ListChanged before the reference is dropped stops the source from
            ' notifying controls still bound to it.
            Me.bsFamilyAddressMailing.RaiseListChangedEvents = False
            Me.bsFamilyAddressMailing = Nothing
        End If

        If Not Me.bsFamilyAddressPhysical Is Nothing Then
            Me.bsFamilyAddressPhysical.RaiseListChangedEvents = False
            Me.bsFamilyAddressPhysical = Nothing
        End If

    End Sub

#End Region

#Region "User Methods"
    Public Sub SetDataSourceForCountyState(ByVal zipCode As String, ByVal addressTypeCd As String)

        ' A null or empty zip code does nothing and leaves the combos as they were. A zip code of
        ' only spaces, such as "   ", falls through to the default state lists instead.
        If Not String.IsNullOrEmpty(zipCode) Then
            If Len(Trim(zipCode)) > 0 Then
                ' The lookup is passed on to SetDataSource, which reads its county and state lists
                ' from the presenter rather than from this result.
                Dim zipCodeLookup As cZipCodeLookUp = _presenter.GetZipCode(zipCode, addressTypeCd)
                SetDataSource(zipCodeLookup, addressTypeCd)
            Else
                SetDefaultDataSourceForState(addressTypeCd)
            End If
        End If

    End Sub
    ''' <summary>
    ''' "P" selects the physical combos, and any other code is treated as mailing. After each list
    ''' is replaced, DataBindings(0).ReadValue pulls the bound record's value back into the combo so
    ''' the selection matches the record. This requires each combo to have at least one binding.
    ''' </summary>
    Public Sub SetDataSource(ByVal zipCodeLookup As cZipCodeLookUp, ByVal addressTypeCd As String) Implements IFamilyContactAddressView.SetDataSource
        If addressTypeCd = "P" Then
            With cboCountyPhysical
                .DataSource = _presenter.PhysicalCountyList
                .ValueMember = "CountyName"
                .DisplayMember = "CountyName"
                .DataBindings(0).ReadValue()
            End With
            With cboStatePhysical
                .DataSource = _presenter.PhysicalStateList
                .ValueMember = "StateAbbreviation"
                .DisplayMember = "StateName"
                .DataBindings(0).ReadValue()
            End With

        Else
            With cboCountyMailing
                .DataSource = _presenter.MailingCountyList
                .ValueMember = "CountyName"
                .DisplayMember = "CountyName"
                .DataBindings(0).ReadValue()
            End With
            With cboStateMailing
                .DataSource = _presenter.MailingStateList
                .ValueMember = "StateAbbreviation"
                .DisplayMember = "StateName"
                .DataBindings(0).ReadValue()
            End With
        End If


    End Sub

    ''' <summary>
    ''' Used when there is no zip code to look up. States come from the generic lists and are shown
    ''' by Name rather than StateName, while counties still come from the presenter's county lists.
    ''' </summary>
    Public Sub SetDefaultDataSourceForState(ByVal addressTypeCd As String)

        If addressTypeCd = "P" Then
            With cboStatePhysical
                .DataSource = _presenter.GenericPhysicalStateList
                .ValueMember = "StateAbbreviation"
                .DisplayMember = "Name"
                .DataBindings(0).ReadValue()
            End With
            With cboCountyPhysical
                .DataSource = _presenter.PhysicalCountyList
                .ValueMember = "CountyName"
                .DisplayMember = "CountyName"
                .DataBindings(0).ReadValue()
            End With

        Else
            With cboStateMailing
                .DataSource = _presenter.GenericMailingStateList
                .ValueMember = "StateAbbreviation"
                .DisplayMember = "Name"
                .DataBindings(0).ReadValue()
            End With
            With cboCountyMailing
                .DataSource = _presenter.MailingCountyList
                .ValueMember = "CountyName"
                .DisplayMember = "CountyName"
                .DataBindings(0).ReadValue()
            End With
        End If


    End Sub
#End Region
#Region "Methods And Properties used by PRESENTER"
    'Presenter property to be injected by ObjectBuilder when this view is activated.
    <CreateNew()> Public WriteOnly Property Presenter() As FamilyContactAddressViewPresenter
        Set(ByVal Value As FamilyContactAddressViewPresenter)
            ' Setting the presenter also points its View back at this form, linking the two both
            ' ways. Every binding method depends on this link.
            _presenter = Value
            'Set the view property of the presenter
            _presenter.View = Me
        End Set
    End Property

    ''' <summary>
    ''' Reports the physical address section as read-only by checking only txtAddressLine1Physical.
    ''' </summary>
    Private ReadOnly Property IsAddressPhysicalReadonly() As Boolean
        Get
            Return txtAddressLine1Physical.ReadOnly
        End Get

    End Property
    ''' <summary>
    ''' Same as IsAddressPhysicalReadonly, checking only txtAddressLine1Mailing.
    ''' </summary>
    Private ReadOnly Property IsAddressMailingReadonly() As Boolean
        Get
            Return txtAddressLine1Mailing.ReadOnly
        End Get

    End Property
    ''' <summary>
    ''' Applies one flag to three sections in turn: physical address, mailing address and residency.
    ''' </summary>
    Protected Overrides Sub MakeReadOnly(ByVal value As Boolean) Implements IFamilyContactAddressView.MakeReadOnly
        'Make address tab read only if user does not have security permissions to write
        MakePhysicalAddressReadOnly(value)
        MakeMailingAddressReadOnly(value)
        MakeResidencyReadOnly(value)

    End Sub
#End Region

End Class
