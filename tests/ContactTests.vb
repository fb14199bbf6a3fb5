''' <summary>
''' Opening the screen, editing the family's contact data and the phone types.
''' </summary>
Public Class ContactTests

    ''' <summary>
    ''' On opening, the family's contact data fills the boxes and the alternate-phone owner list
    ''' holds three entries. Every address and residency box is read-only, and the pen stays
    ''' disabled until an edit starts.
    ''' </summary>
    <Fact>
    Public Sub OpenShowsTheFamilyWithEverySectionLocked()
        Using screen As New Screen()
            Dim view = screen.View
            Assert.Equal("rivera.family@example.org", view.txtEmailAddress.Text)
            Assert.Equal("Spouse", view.cboAltPhoneOwner.Text)
            Assert.Equal({"Self", "Spouse", "Relative"}, Screen.Items(view.cboAltPhoneOwner))
            Assert.False(view.chkDoNotSend.Checked)
            Assert.Equal("Story", view.cboCountyPhysical.Text)
            Assert.Equal("Polk", view.cboCountyMailing.Text)
            Assert.True(view.txtAddressLine1Physical.ReadOnly)
            Assert.True(view.txtAddressLine1Mailing.ReadOnly)
            Assert.True(view.cboProofOfResidency.ReadOnly)
            Assert.False(view.addressNavigatorPhysical.btnPen.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PhoneAndEmailMessagesShowAndClear()
        Using screen As New Screen()
            Dim view = screen.View
            ' A 9-digit primary phone and rivera@example, without the .org that the later value
            ' has, each raise one message, listed in entry order.
            screen.Enter(view.txtHomePhone, "515555014")
            screen.Enter(view.txtEmailAddress, "rivera@example")
            Assert.Equal({"Primary Phone Number must have 10 digits.", "E-Mail Address is not a valid e-mail address."}, screen.Messages)
            ' Seven digits are accepted and stored with 515 in front, so 5551234 becomes
            ' 5155551234; clearing the alternate phone stores an empty string, not null.
            screen.Enter(view.txtHomePhone, "5551234")
            screen.Enter(view.txtEmailAddress, "rivera@example.org")
            Assert.Empty(screen.Messages)
            Assert.Equal("5155551234", screen.Presenter.Data.HomePhoneNumber)
            screen.Enter(view.txtAltPhone, String.Empty)
            Assert.Equal(String.Empty, screen.Presenter.Data.AltPhoneNumber)
        End Using
    End Sub

    ''' <summary>
    ''' Landline stores True in HomePhoneTypeIn, sets AllowTextIn to null and disables its text box.
    ''' Cell/Mobile stores False in AltPhoneTypeIn, sets AllowTextAlternateIn to False and enables
    ''' its unchecked box.
    ''' </summary>
    <Fact>
    Public Sub PhoneTypeSetsTheTextPermissionAndTheBoxes()
        Using screen As New Screen()
            Dim view = screen.View
            Screen.Choice(view.rdoPrimary, "Landline").PerformClick()
            Assert.True(screen.Presenter.Data.HomePhoneTypeIn)
            Assert.Null(screen.Presenter.Data.AllowTextIn)
            Assert.False(view.chkPrimaryText.Enabled)
            Screen.Choice(view.rdoAlternate, "Cell/Mobile").PerformClick()
            Assert.False(screen.Presenter.Data.AltPhoneTypeIn)
            Assert.False(screen.Presenter.Data.AllowTextAlternateIn)
            Assert.True(view.chkAlternateText.Enabled)
            Assert.False(view.chkAlternateText.Checked)
        End Using
    End Sub

End Class
