Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

''' <summary>
''' The presenter's validation and end dates, on the presenter the start code built.
''' </summary>
Public Class PresenterTests

    ''' <summary>
    ''' Validate(entity) returns False for a broken record and collects its messages; the
    ''' argument-free Validate() then shows what was collected, in rule order.
    ''' </summary>
    <Fact>
    Public Sub FamilyValidationReportsPhoneLengthAndEmailForm()
        Using screen As New Screen()
            Dim family As cBenefitFamily = screen.Presenter.Data
            family.HomePhoneNumber = "515555014"
            family.EmailAddress = "rivera@example"
            Assert.False(screen.Presenter.Validate(family))
            screen.Presenter.Validate()
            Assert.Equal({"Primary Phone Number must have 10 digits.", "E-Mail Address is not a valid e-mail address."}, screen.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Copying the older address's effective date onto the current one and clearing its city gives
    ''' two messages, with the shared date first.
    ''' </summary>
    <Fact>
    Public Sub AddressValidationReportsASharedEffectiveDateAndBrokenRules()
        Using screen As New Screen()
            Dim physical = screen.Presenter.PhysicalAddresses
            physical(1).EffectiveDt = physical(0).EffectiveDt
            physical(1).City = String.Empty
            Assert.False(screen.Presenter.Validate(physical(1), physical, "P"))
            screen.Presenter.Validate()
            Assert.Equal({"Physical Effective Date: another address already takes effect on this date.", "Please enter Physical City."}, screen.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' A new physical address at 3/10/2026 ends the current one on 3/9/2026. The oldest ends on
    ''' 6/14/2025, which by the same day-before rule puts the current one's start at 6/15/2025, and
    ''' the newest stays open.
    ''' </summary>
    <Fact>
    Public Sub UpdateEndDatesEndsTheOlderPhysicalAddressTheDayBeforeTheNewer()
        Using screen As New Screen()
            Dim current As cFamilyAddress = screen.Presenter.PhysicalAddresses(1)
            Dim newer As cFamilyAddress = screen.Presenter.CreateAddress("P")
            newer.EffectiveDt = New DateTimeOffset(#3/10/2026#)
            screen.Presenter.UpdateEndDates(screen.Presenter.PhysicalAddresses, "P")
            Assert.Equal(#3/9/2026#, current.EndDt.Value.Date)
            Assert.Equal(#6/14/2025#, screen.Presenter.PhysicalAddresses(0).EndDt.Value.Date)
            Assert.False(newer.EndDt.HasValue)
        End Using
    End Sub

    ''' <summary>
    ''' A mailing end date already set (7/1/2025) is kept; once cleared, it becomes 7/31/2025, the
    ''' day before the new 8/1/2025 start. When the newer address starts on the same day, the end
    ''' date equals the start instead of falling before it.
    ''' </summary>
    <Fact>
    Public Sub UpdateEndDatesKeepsAMailingEndDateAndNeverEndsBeforeTheStart()
        Using screen As New Screen()
            Dim presenter = screen.Presenter
            Dim mailing As cFamilyAddress = presenter.MailingAddresses(0)
            mailing.EndDt = New DateTimeOffset(#7/1/2025#)
            presenter.CreateAddress("M").EffectiveDt = New DateTimeOffset(#8/1/2025#)
            presenter.UpdateEndDates(presenter.MailingAddresses, "M")
            Assert.Equal(#7/1/2025#, mailing.EndDt.Value.Date)
            mailing.EndDt = Nothing
            presenter.UpdateEndDates(presenter.MailingAddresses, "M")
            Assert.Equal(#7/31/2025#, mailing.EndDt.Value.Date)
            Dim current As cFamilyAddress = presenter.PhysicalAddresses(1)
            presenter.CreateAddress("P").EffectiveDt = current.EffectiveDt
            presenter.UpdateEndDates(presenter.PhysicalAddresses, "P")
            Assert.Equal(current.EffectiveDt, current.EndDt.Value)
        End Using
    End Sub

    ''' <summary>
    ''' A new mailing address with only a date fails, while a PO box, city, county and ZIP are
    ''' enough without a street line. A residency proved by affidavit (AFFD) fails without a reason,
    ''' while a lease (LEAS) passes.
    ''' </summary>
    <Fact>
    Public Sub AddressAndResidencyRules()
        Using screen As New Screen()
            Dim presenter = screen.Presenter
            Dim mailing As cFamilyAddress = presenter.CreateAddress("M")
            mailing.EffectiveDt = New DateTimeOffset(#1/2/2026#)
            Assert.False(presenter.Validate(mailing, presenter.MailingAddresses, "M"))
            mailing.POBox = "55"
            mailing.City = "Ames"
            mailing.CountyNm = "Story"
            mailing.ZipCode = "50010"
            Assert.True(presenter.Validate(mailing, presenter.MailingAddresses, "M"))
            Dim residency As cResidency = presenter.CreateResidency()
            residency.ProofOfAddressCd = "AFFD"
            Assert.False(presenter.Validate(residency))
            residency.ProofOfAddressCd = "LEAS"
            Assert.True(presenter.Validate(residency))
            ' An empty new physical address yields one combined message naming four fields. The
            ' earlier failures of the mailing address and the residency are not listed, as each
            ' passed its latest check.
            presenter.Validate(presenter.CreateAddress("P"), presenter.PhysicalAddresses, "P")
            presenter.Validate()
            Assert.Equal({"Please enter Physical Address Line 1, Physical City, Physical County, Physical ZIP Code."}, screen.Messages)
        End Using
    End Sub

End Class
