Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

''' <summary>
''' Residency records and the signature for an affidavit, done on the screen.
''' </summary>
Public Class ResidencyTests

    ''' <summary>
    ''' A new residency starts editable and asks for proof. Choosing Affidavit stores AFFD, turns
    ''' the reason label red and enables the reason box and the signature button, and picking a
    ''' reason clears the message.
    ''' </summary>
    <Fact>
    Public Sub AddResidencyWithAnAffidavitAndDeleteIt()
        Using screen As New Screen()
            Dim view = screen.View
            view.nvgResidency.BindingNavigatorAddNewItem.PerformClick()
            Dim added As cResidency = view.CurrentResidency
            Assert.True(added.isNew)
            Assert.False(view.cboProofOfResidency.ReadOnly)
            Assert.Equal({"Utility bill", "Lease or mortgage", "Affidavit", "Driver's license"}, Screen.Items(view.cboProofOfResidency))
            Assert.Equal({"Please enter Proof of Residency."}, screen.Messages)
            Screen.Choose(view.cboProofOfResidency, "Affidavit")
            Assert.Equal("AFFD", added.ProofOfAddressCd)
            Assert.Equal({"Please enter Affidavit Reason."}, screen.Messages)
            Assert.True(view.cboAffidavitReason.Enabled)
            Assert.Equal(System.Drawing.Color.Red, view.lblAffadavitReason.ForeColor)
            Assert.True(view.btnSignature.Enabled)
            Screen.Choose(view.cboAffidavitReason, "Newly arrived")
            Assert.Empty(screen.Messages)
            ' An empty SignatureResponse is saved onto the residency. Switching to a lease then
            ' drops SI_ID and the reason and disables the reason box, so no affidavit data stays
            ' on a non-affidavit record.
            screen.Presenter.SaveSignature(added, New TALMEBEX.SignatureCaptureController.Interface.BusinessEntities.SignatureResponse())
            Screen.Choose(view.cboProofOfResidency, "Lease or mortgage")
            Assert.Null(added.SI_ID)
            Assert.Equal(String.Empty, added.AffidavitReasonCd)
            Assert.False(view.cboAffidavitReason.Enabled)
            ' Going back shows the stored utility bill residency read-only.
            view.nvgResidency.btnPrevious.PerformClick()
            Assert.Equal("Utility bill", view.cboProofOfResidency.Text)
            Assert.True(view.cboProofOfResidency.ReadOnly)
            view.nvgResidency.btnNext.PerformClick()
            screen.Answer(Sub(dialog) Screen.Click(dialog, "Yes"))
            view.nvgResidency.BindingNavigatorDeleteItem.PerformClick()
            Assert.Equal({"Confirm Deletion"}, screen.DialogTitles)
            Assert.Contains(added, screen.Presenter.Data.cResidencyDeletedList)
            Assert.DoesNotContain(added, screen.Presenter.Data.cResidencyList)
            ' A second deletion is confirmed but never saved, and the refresh brings back a
            ' residency showing Utility bill.
            screen.Answer(Sub(dialog) Screen.Click(dialog, "Yes"))
            view.nvgResidency.BindingNavigatorDeleteItem.PerformClick()
            screen.Shell.btnRefresh.PerformClick()
            Assert.Equal("Utility bill", view.cboProofOfResidency.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A cancelled pad leaves the button enabled and stores nothing. The second queued answer
    ''' records the pad's title and person types, picks index 1 and signs.
    ''' </summary>
    <Fact>
    Public Sub SignatureIsTakenOnThePadAndLinkedToTheResidency()
        Using screen As New Screen()
            Dim view = screen.View
            view.nvgResidency.BindingNavigatorAddNewItem.PerformClick()
            Screen.Choose(view.cboProofOfResidency, "Affidavit")
            Dim padText As String = Nothing, personTypes As String() = Nothing
            screen.Answer(Sub(dialog) Screen.Click(dialog, "Cancel"))
            view.btnSignature.PerformClick()
            Assert.True(view.btnSignature.Enabled)
            screen.Answer(Sub(dialog)
                              padText = dialog.Text
                              Dim persons As ComboBox = Screen.AllControls(dialog).OfType(Of ComboBox)().First()
                              personTypes = Screen.Items(persons)
                              persons.SelectedIndex = 1
                              Screen.Click(dialog, "Sign")
                          End Sub)
            view.btnSignature.PerformClick()
            ' The title carries the request's language code, SPAN, and the person list starts with
            ' an empty entry, so index 1 is Endorser.
            Assert.Equal("Signature Pad (SPAN)", padText)
            Assert.Equal({"", "Endorser", "Proxy"}, personTypes)
            ' Signing adds exactly one cSignatureImage, links its ID to the residency through
            ' SI_ID, keeps the chosen person type and a non-empty image, and disables the button.
            Dim image As cSignatureImage = screen.Presenter.Data.cSignatureImageList.Single()
            Assert.Equal(image.ID, view.CurrentResidency.SI_ID)
            Assert.Equal("Endorser", image.PersonType)
            Assert.NotEmpty(image.CapturedImage)
            Assert.False(view.btnSignature.Enabled)
            ' After a save, the previous residency shows an empty affidavit reason, so the reason
            ' chosen here stays on its own record.
            Screen.Choose(view.cboAffidavitReason, "Newly arrived")
            screen.Shell.btnSave.PerformClick()
            view.nvgResidency.btnPrevious.PerformClick()
            Assert.Equal(String.Empty, view.cboAffidavitReason.Text)
        End Using
    End Sub

End Class
