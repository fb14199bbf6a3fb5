Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

''' <summary>
''' The shell's Save, Refresh, Close and area switch, and the read-only screen.
''' </summary>
Public Class SaveTests

    <Fact>
    Public Sub SaveRemindsOnceOfVoterRegistrationAndStoresTheFamily()
        ' Screen() with no argument removes the rights environment variable before the shell is
        ' built, so this run gets the start code's default rights, which here allow editing.
        Using screen As New Screen()
            Dim view = screen.View
            ' Steps to the second of the seeded physical addresses before editing it.
            view.addressNavigatorPhysical.btnNext.PerformClick()
            view.addressNavigatorPhysical.BindingNavigatorEditItem.PerformClick()
            screen.Enter(view.txtAddressLine2Physical, "Rear entrance")
            ' Holds the bound object so later checks can tell whether Save kept it and Refresh
            ' replaced it.
            Dim edited As cFamilyAddress = view.CurrentPhysicalAddress
            ' Queued before the click because Save blocks in a modal dialog; the Screen timer
            ' finds that dialog and clicks its OK.
            screen.Answer(Sub(dialog) Screen.Click(dialog, "OK"))
            screen.Shell.btnSave.PerformClick()
            Assert.Equal({"Reminder"}, screen.DialogTitles)
            Assert.True(edited.VoterRegistrationAlert)
            ' Save leaves the same object current rather than rebinding the address.
            Assert.Same(edited, view.CurrentPhysicalAddress)
            ' Nothing is queued now, so a second reminder would stay open; the title list still
            ' holding one entry shows the address is not reminded twice.
            screen.Shell.btnSave.PerformClick()
            Assert.Equal({"Reminder"}, screen.DialogTitles)
            screen.Shell.btnRefresh.PerformClick()
            Assert.Equal("Rear entrance", view.txtAddressLine2Physical.Text)
            ' A new object after Refresh shows the addresses were reloaded, so the text checked
            ' above came from the saved data.
            Assert.NotSame(edited, view.CurrentPhysicalAddress)
        End Using
    End Sub

    <Fact>
    Public Sub LeavingTheAreaRemindsAndSaves()
        Using screen As New Screen()
            Dim view = screen.View
            view.addressNavigatorPhysical.BindingNavigatorEditItem.PerformClick()
            screen.Enter(view.txtApartmentPhysical, "12")
            screen.Answer(Sub(dialog) Screen.Click(dialog, "OK"))
            ' Setting the area combo's selection is the area switch; the reminder here and the
            ' apartment value surviving Refresh show that leaving the area saved the edit.
            screen.Shell.cboArea.SelectedItem = "Family Intake"
            Assert.Equal({"Reminder"}, screen.DialogTitles)
            screen.Shell.btnRefresh.PerformClick()
            Assert.Equal("12", view.txtApartmentPhysical.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshDropsUnsavedChangesAndAddressMessages()
        Using screen As New Screen()
            Dim view = screen.View
            screen.Enter(view.txtEmailAddress, "new@example.org")
            view.addressNavigatorPhysical.BindingNavigatorEditItem.PerformClick()
            ' Clearing a required field during an edit posts a line to the shell's message area.
            screen.Enter(view.txtCityPhysical, String.Empty)
            Assert.Equal({"Please enter Physical City."}, screen.Messages)
            screen.Shell.btnRefresh.PerformClick()
            Assert.Equal("rivera.family@example.org", view.txtEmailAddress.Text)
            Assert.Equal("Ames", view.txtCityPhysical.Text)
            Assert.Empty(screen.Messages)
            ' Read-only again means Refresh also ended the address edit.
            Assert.True(view.txtCityPhysical.ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub ViewOnlyRightsMakeTheScreenReadOnly()
        ' The rights string goes into the TALMEBEX_USER_RIGHTS variable before the shell starts;
        ' View alone grants no Add, Edit or Delete.
        Using screen As New Screen("View")
            Dim view = screen.View
            Assert.True(view.txtHomePhone.ReadOnly)
            Assert.True(view.txtEmailAddress.ReadOnly)
            Assert.True(view.cboAltPhoneOwner.ReadOnly)
            Assert.False(view.chkDoNotSend.Enabled)
            Assert.False(view.btnEndDate.Enabled)
            ' A click on a read-only radio button must leave it unchecked.
            Screen.Choice(view.rdoPrimary, "Landline").PerformClick()
            Assert.False(Screen.Choice(view.rdoPrimary, "Landline").Checked)
            For Each navigator In {view.addressNavigatorPhysical, view.addressNavigatorMailing, view.nvgResidency}
                Assert.False(navigator.NavigatorAddIsEnabled Or navigator.NavigatorEditIsEnabled Or navigator.NavigatorDeleteIsEnabled)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub NavigatorsFollowPartialRights()
        ' With Add granted but not Edit or Delete, each of the three navigators enables only Add.
        Using screen As New Screen("View,Add")
            Dim view = screen.View
            For Each navigator In {view.addressNavigatorPhysical, view.addressNavigatorMailing, view.nvgResidency}
                Assert.True(navigator.NavigatorAddIsEnabled)
                Assert.False(navigator.NavigatorEditIsEnabled Or navigator.NavigatorDeleteIsEnabled)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub CloseTakesTheScreenAwayWithAnAddressHalfEntered()
        Using screen As New Screen()
            Dim view = screen.View
            Dim mailing As BindingSource = view.bsFamilyAddressMailing
            ' Cancelling FormClosing makes the first Close fail, so the view and its bindings stay
            ' live.
            Dim keepOpen As FormClosingEventHandler = Sub(sender, e) e.Cancel = True
            AddHandler view.FormClosing, keepOpen
            screen.Shell.btnClose.PerformClick()
            Assert.False(view.IsDisposed)
            Assert.True(mailing.RaiseListChangedEvents)
            RemoveHandler view.FormClosing, keepOpen
            ' Starts a physical address and leaves it unfinished; Close must still dispose the
            ' view.
            view.addressNavigatorPhysical.BindingNavigatorAddNewItem.PerformClick()
            screen.Shell.btnClose.PerformClick()
            Assert.True(view.IsDisposed)
            Assert.False(mailing.RaiseListChangedEvents)
            screen.Shell.cboArea.SelectedItem = "Family Intake"
            ' Once the view is gone, switching area opens no dialog.
            Assert.Empty(screen.DialogTitles)
        End Using
    End Sub

End Class
