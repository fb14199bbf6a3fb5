Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

''' <summary>
''' Physical and mailing addresses, the ZIP look-up and the address flags, done on the screen.
''' </summary>
Public Class AddressTests

    ''' <summary>
    ''' Adding a physical address and committing it with the pen button sets its effective date from
    ''' dtpDate and ends the address before it on the previous day: effective 3/10/2026 gives the
    ''' older record an end date of 3/9/2026.
    ''' </summary>
    <Fact>
    Public Sub AddPhysicalAddressEndsTheOlderOneAndRejectsASharedDate()
        Using screen As New Screen()
            Dim view = screen.View
            Dim navigator = view.addressNavigatorPhysical
            Dim previous As cFamilyAddress = screen.Presenter.PhysicalAddresses(1)
            navigator.BindingNavigatorAddNewItem.PerformClick()
            Dim added As cFamilyAddress = view.CurrentPhysicalAddress
            Assert.True(added.isNew)
            Assert.Equal("IA", added.State)
            Assert.False(view.txtAddressLine1Physical.ReadOnly)
            ' While the new record is uncommitted, the navigator's add is disabled and the family
            ' alert asks for residency proof.
            Assert.False(navigator.NavigatorAddIsEnabled)
            Assert.Equal("Family alerts: Residency proof needed", screen.Shell.lblAlerts.Text)
            screen.Enter(view.txtAddressLine1Physical, "77 Elm St")
            screen.Enter(view.txtZipCodePhysical, "50309")
            navigator.dtpDate.Value = #3/10/2026#
            navigator.btnPen.PerformClick()
            Assert.Equal(#3/10/2026#, added.EffectiveDt.Date)
            Assert.Equal(#3/9/2026#, previous.EndDt.Value.Date)
            Assert.True(navigator.EnableNavigation)
            ' Moving the new record onto 6/15/2025 collides with an existing address's effective
            ' date, so the pen gives a validation message and navigation stays locked until that
            ' is fixed.
            navigator.dtpDate.Value = #6/15/2025#
            navigator.btnPen.PerformClick()
            Assert.Equal({"Physical Effective Date: another address already takes effect on this date."}, screen.Messages)
            Assert.False(navigator.EnableNavigation)
        End Using
    End Sub

    ''' <summary>
    ''' Entering a ZIP fills the city, the county list and the state. When a ZIP maps to several
    ''' values, a choice dialog opens for each one, and it is answered from the queue that
    ''' screen.Answer fills, in the order the dialogs appear.
    ''' </summary>
    <Fact>
    Public Sub ZipLookUpFillsTheAddressAndAsksWhenThereAreSeveral()
        Using screen As New Screen()
            Dim view = screen.View
            view.addressNavigatorPhysical.BindingNavigatorEditItem.PerformClick()
            screen.Enter(view.txtZipCodePhysical, "50309")
            Assert.Equal("Des Moines", view.txtCityPhysical.Text)
            Assert.Equal({"Polk"}, Screen.Items(view.cboCountyPhysical))
            Assert.Equal("Iowa", view.cboStatePhysical.Text)
            screen.Answer(Sub(dialog) Screen.Pick(dialog, "Clive"))
            screen.Enter(view.txtZipCodePhysical, "50265")
            Assert.Equal("Clive", view.CurrentPhysicalAddress.City)
            ' For 51501 the first queued answer cancels the county dialog, which leaves CountyNm
            ' empty, and the second picks Nebraska, stored as NE; the titles list shows one dialog
            ' per ambiguous field, city first.
            screen.Answer(Sub(dialog) Screen.Click(dialog, "Cancel"))
            screen.Answer(Sub(dialog) Screen.Pick(dialog, "Nebraska"))
            screen.Enter(view.txtZipCodePhysical, "51501")
            Assert.Equal(String.Empty, view.CurrentPhysicalAddress.CountyNm)
            Assert.Equal("NE", view.CurrentPhysicalAddress.State)
            Assert.Equal({"Choose the City", "Choose the County", "Choose the State"}, screen.DialogTitles)
        End Using
    End Sub

    ''' <summary>
    ''' A blank required field shows its message and blocks navigation until it is refilled;
    ''' browsing then returns the boxes to read-only, and the navigator combo jumps straight to a
    ''' record by index.
    ''' </summary>
    <Fact>
    Public Sub EditBrowseAndDeletePhysicalAddress()
        Using screen As New Screen()
            Dim view = screen.View
            Dim navigator = view.addressNavigatorPhysical
            Dim oldest As cFamilyAddress = view.CurrentPhysicalAddress
            navigator.BindingNavigatorEditItem.PerformClick()
            Assert.False(view.txtAddressLine1Physical.ReadOnly)
            screen.Enter(view.txtAddressLine1Physical, String.Empty)
            Assert.Equal({"Please enter Physical Address Line 1."}, screen.Messages)
            Assert.False(navigator.EnableNavigation)
            screen.Enter(view.txtAddressLine1Physical, "412 Lincoln Way")
            Assert.Empty(screen.Messages)
            navigator.btnNext.PerformClick()
            Assert.Equal("1820 Grand Ave", view.txtAddressLine1Physical.Text)
            Assert.True(view.txtAddressLine1Physical.ReadOnly)
            navigator.cboNavigator.SelectedIndex = 0
            Assert.Same(oldest, view.CurrentPhysicalAddress)
            navigator.btnNext.PerformClick()
            Dim deleted As cFamilyAddress = view.CurrentPhysicalAddress
            ' The Yes answer is queued before the delete click so the confirmation dialog has a
            ' reply when it opens.
            screen.Answer(Sub(dialog) Screen.Click(dialog, "Yes"))
            navigator.BindingNavigatorDeleteItem.PerformClick()
            Assert.Equal({"Confirm Deletion"}, screen.DialogTitles)
            ' A deleted address moves to cFamilyAddressDeletedList rather than vanishing, and the
            ' oldest address left behind ends up with no end date and a blank end-date label.
            Assert.Contains(deleted, screen.Presenter.Data.cFamilyAddressDeletedList)
            Assert.DoesNotContain(deleted, screen.Presenter.Data.cFamilyAddressList)
            Assert.False(oldest.EndDt.HasValue)
            Assert.Equal(String.Empty, view.lblEndDateDataPhysical.Text)
        End Using
    End Sub

    ''' <summary>
    ''' btnEndDate ends the current mailing address today, shown as MM/dd/yyyy. A new mailing
    ''' address defaults to IA and passes with only a PO box and a ZIP, since ZIP 68102 fills in
    ''' Omaha, and the add leaves the end date already set untouched.
    ''' </summary>
    <Fact>
    Public Sub MailingAddressEndDateAndAdd()
        Using screen As New Screen()
            Dim view = screen.View
            Dim current As cFamilyAddress = view.CurrentMailingAddress
            Assert.True(view.btnEndDate.Enabled)
            view.btnEndDate.PerformClick()
            Assert.Equal(Date.Today, current.EndDt.Value.Date)
            Assert.Equal(Date.Today.ToString("MM/dd/yyyy"), view.lblEndDateDataMailing.Text)
            view.addressNavigatorMailing.BindingNavigatorAddNewItem.PerformClick()
            Assert.Equal("IA", view.CurrentMailingAddress.State)
            Assert.False(view.txtPOBoxMailing.ReadOnly)
            screen.Enter(view.txtPOBoxMailing, "120")
            screen.Enter(view.txtZipCodeMailing, "68102")
            Assert.Empty(screen.Messages)
            Assert.Equal("Omaha", view.CurrentMailingAddress.City)
            Assert.Equal(Date.Today, current.EndDt.Value.Date)
            Assert.True(view.btnEndDate.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AddAfterSaveAndRefreshStartsFromEmptyBoxes()
        Using screen As New Screen()
            Dim view = screen.View
            view.addressNavigatorPhysical.BindingNavigatorAddNewItem.PerformClick()
            screen.Enter(view.txtAddressLine1Physical, "77 Elm St")
            screen.Enter(view.txtZipCodePhysical, "50309")
            ' An OK answer is queued for a dialog that may open during the save.
            screen.Answer(Sub(dialog) Screen.Click(dialog, "OK"))
            screen.Shell.btnSave.PerformClick()
            screen.Shell.btnRefresh.PerformClick()
            Assert.Equal("77 Elm St", view.txtAddressLine1Physical.Text)
            view.addressNavigatorPhysical.BindingNavigatorAddNewItem.PerformClick()
            Assert.Equal(String.Empty, view.txtAddressLine1Physical.Text)
            Assert.True(String.IsNullOrEmpty(view.CurrentPhysicalAddress.StreetAddrLine1))
            Assert.Contains("Please enter Physical Address Line 1, Physical City, Physical County, Physical ZIP Code.", screen.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Deleting the only mailing address blanks every mailing box, and after save and refresh the
    ''' state box stays empty rather than being refilled.
    ''' </summary>
    <Fact>
    Public Sub DeletingTheOnlyMailingAddressEmptiesItsBoxes()
        Using screen As New Screen()
            Dim view = screen.View
            screen.Answer(Sub(dialog) Screen.Click(dialog, "Yes"))
            view.addressNavigatorMailing.BindingNavigatorDeleteItem.PerformClick()
            For Each box As Control In {view.txtPOBoxMailing, view.txtCityMailing, view.cboStateMailing, view.txtZipCodeMailing, view.cboCountyMailing}
                Assert.Equal(String.Empty, box.Text)
            Next
            screen.Shell.btnSave.PerformClick()
            screen.Shell.btnRefresh.PerformClick()
            Assert.Equal(String.Empty, view.cboStateMailing.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Each flag gets focus before it is checked, and focus then moves to txtFocus, as a user
    ''' would, before the record is read; with Refugee checked, the family alert names Refugee.
    ''' </summary>
    <Fact>
    Public Sub AddressFlagsAreStoredAndRefugeeRaisesTheAlert()
        Using screen As New Screen()
            Dim view = screen.View
            view.addressNavigatorPhysical.btnNext.PerformClick()
            view.addressNavigatorPhysical.BindingNavigatorEditItem.PerformClick()
            For Each flag As CheckBox In {view.chkMigrant, view.chkHomeless, view.chkRefugee}
                flag.Focus()
                flag.Checked = True
            Next
            view.txtFocus.Focus()
            Dim address As cFamilyAddress = view.CurrentPhysicalAddress
            Assert.True(address.MigrantIn AndAlso address.HomelessIn AndAlso address.RefugeeIn)
            Assert.Equal("Family alerts: Refugee", screen.Shell.lblAlerts.Text)
        End Using
    End Sub

End Class
