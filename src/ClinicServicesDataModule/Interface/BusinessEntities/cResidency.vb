Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports Microsoft.Practices.EnterpriseLibrary.Validation.Validators
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace Global.TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

    ''' <summary>
    ''' A record of the proof the family gave of living where it lives. An affidavit ("AFFD")
    ''' proof names its reason and is signed on the signature pad (SI_ID links the signature).
    ''' </summary>
    <HasSelfValidation()> _
    Public Class cResidency
        Inherits cEntityBase

        ''' <summary>
        ''' Both codes and the signature link start as Nothing, and validation treats Nothing as
        ''' missing.
        ''' </summary>
        Private _proofOfAddressCd, _affidavitReasonCd As String
        Private _siId As Guid?

        Public Sub New(ByVal isNew As Boolean, ByVal familyId As Guid)
            Me.isNew = isNew
            Me.FamilyId = familyId
            ' The residency alert compares this date with the newest physical address's effective
            ' date. A record created today therefore satisfies an address that took effect today.
            Me.RecordedDt = DateTimeOffset.Now
            Me.InsertDt = DateTimeOffset.Now
        End Sub

        ''' <summary>
        ''' These plain properties raise no PropertyChanged and do not set isChanged.
        ''' </summary>
        Public Property FamilyId As Guid
        Public Property RecordedDt As DateTimeOffset
        Public Property InsertDt As DateTimeOffset
        Public Property ModifiedDt As DateTimeOffset?
        Public Property ModifiedUserName As String

        Public Property ProofOfAddressCd() As String
            Get
                Return _proofOfAddressCd
            End Get
            Set(ByVal value As String)
                SetValue(_proofOfAddressCd, value, "ProofOfAddressCd")
            End Set
        End Property

        Public Property AffidavitReasonCd() As String
            Get
                Return _affidavitReasonCd
            End Get
            Set(ByVal value As String)
                SetValue(_affidavitReasonCd, value, "AffidavitReasonCd")
            End Set
        End Property

        Public Property SI_ID() As Guid?
            Get
                Return _siId
            End Get
            Set(ByVal value As Guid?)
                SetValue(_siId, value, "SI_ID")
            End Set
        End Property

        Public ReadOnly Property RecordedDtString() As String
            Get
                ' Unlike the address display dates, this is converted to local time before
                ' formatting.
                Return Me.RecordedDt.ToLocalTime.ToString("MM/dd/yyyy")
            End Get
        End Property

        Public ReadOnly Property LocalModifiedDate() As String
            Get
                ' A record that was never modified shows an empty string.
                Return If(Me.ModifiedDt.HasValue, Me.ModifiedDt.Value.ToLocalTime.ToString("MM/dd/yyyy"), String.Empty)
            End Get
        End Property

        ''' <summary>
        ''' The proof is required, and an affidavit proof also needs its reason.
        ''' </summary>
        <SelfValidation()> _
        Public Sub ValidateRequiredFields(ByVal results As ValidationResults)
            Dim missingFields As New List(Of String)
            ' The ElseIf checks the affidavit reason only when a proof code exists. A blank proof
            ' reports just "Proof of Residency".
            If String.IsNullOrWhiteSpace(_proofOfAddressCd) Then
                missingFields.Add("Proof of Residency")
            ElseIf _proofOfAddressCd.Trim = "AFFD" AndAlso String.IsNullOrWhiteSpace(_affidavitReasonCd) Then
                missingFields.Add("Affidavit Reason")
            End If
            ' At most one result is added, with code "9001" and the missing field names.
            If missingFields.Count > 0 Then
                results.AddResult(New WICValidationResult(missingFields, "9001", Me, "Required", Nothing, Nothing))
            End If
        End Sub
    End Class

End Namespace
