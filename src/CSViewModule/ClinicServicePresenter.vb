Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.EnterpriseLibrary.Validation
Imports TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities
Imports TALMEBEX.ClinicServicesDataModule.Interface.Services
Imports TALMEBEX.CSViewModule.Enumerations
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface.Services

Namespace Global.TALMEBEX.CSViewModule.Enumerations

    Public Enum FamilyAlertUpdateData
        Residency
        Refugee
    End Enum

End Namespace

Namespace Global.TALMEBEX.CSViewModule

    ''' <summary>
    ''' Base of the clinic-services screens' presenters. It answers the shell's Save, Refresh and
    ''' Close commands, keeps the family alerts, shows validation messages and asks for the
    ''' signed-in user's rights.
    ''' </summary>
    Public MustInherit Class ClinicServicePresenter(Of TView)

        Private ReadOnly _familyAlerts As New SortedDictionary(Of FamilyAlertUpdateData, String)

        ''' <summary>
        ''' Carries the text of every current validation message; an empty list clears them.
        ''' </summary>
        <EventPublication("ErrorMessagesChanged", PublicationScope.Global)> _
        Public Event ErrorMessagesChanged As EventHandler(Of EventArgs(Of List(Of String)))

        <EventPublication("FamilyAlertsChanged", PublicationScope.Global)> _
        Public Event FamilyAlertsChanged As EventHandler(Of EventArgs(Of List(Of String)))

        Public Property View As TView

        <ServiceDependency()> _
        Public Property WorkItem As WorkItem

        Private ReadOnly Property DataService() As IClinicServicesDataModuleService
            Get
                Return Me.WorkItem.Services.Get(Of IClinicServicesDataModuleService)(True)
            End Get
        End Property

        Public Overridable Sub OnViewReady()
            UpdateFamilyAlerts(FamilyAlertUpdateData.Residency)
            UpdateFamilyAlerts(FamilyAlertUpdateData.Refugee)
        End Sub

        ''' <summary>
        ''' A closed presenter takes no more events.
        ''' </summary>
        Protected Overridable Sub PrepareToClose()
            Me.WorkItem.Items.Remove(Me)
        End Sub

        ''' <summary>
        ''' Each screen saves its own way; SaveBenefitFamily stores the family.
        ''' </summary>
        Protected MustOverride Function Save() As Boolean

        ''' <summary>
        ''' Runs after the shell's Refresh has reloaded the family.
        ''' </summary>
        Protected MustOverride Sub OnRefreshFamily()

        ''' <summary>
        ''' The shell names the area it switches to (Data1) and whether that leaves this area
        ''' (Data2); leaving saves the family.
        ''' </summary>
        Public Overridable Sub OnChangingCSUIArea(ByVal sender As Object, ByVal e As EventArgs(Of String, Boolean))
            If e.Data2 Then
                Save()
            End If
        End Sub

        <EventSubscription("SaveFamily")> _
        Public Sub OnSaveFamily(ByVal sender As Object, ByVal e As EventArgs)
            Save()
        End Sub

        <EventSubscription("RefreshFamily")> _
        Public Sub OnRefreshFamilyCommand(ByVal sender As Object, ByVal e As EventArgs)
            Me.DataService.RefreshBenefitFamily()
            OnRefreshFamily()
        End Sub

        <EventSubscription("CloseFamily")> _
        Public Sub OnCloseFamily(ByVal sender As Object, ByVal e As EventArgs)
            PrepareToClose()
        End Sub

        Public Function SaveBenefitFamily() As Boolean
            Return Me.DataService.SaveBenefitFamily()
        End Function

        ''' <summary>
        ''' Residency: the newest physical address has no residency record made on or after the
        ''' day it took effect. Refugee: the newest physical address is a refugee's.
        ''' </summary>
        Public Sub UpdateFamilyAlerts(ByVal alert As FamilyAlertUpdateData)
            Dim family As cBenefitFamily = Me.DataService.BenefitFamily
            Dim latestPhysical As cFamilyAddress = Nothing
            For Each address As cFamilyAddress In family.cFamilyAddressList
                If address.AddressTypeCd = "P" AndAlso (latestPhysical Is Nothing OrElse address.EffectiveDt > latestPhysical.EffectiveDt) Then
                    latestPhysical = address
                End If
            Next
            Dim isOn As Boolean = False
            If latestPhysical IsNot Nothing Then
                If alert = FamilyAlertUpdateData.Refugee Then
                    isOn = latestPhysical.RefugeeIn
                Else
                    isOn = Not family.cResidencyList.Any(Function(r) r.RecordedDt.Date >= latestPhysical.EffectiveDt.Date)
                End If
            End If
            If isOn Then
                _familyAlerts(alert) = If(alert = FamilyAlertUpdateData.Refugee, "Refugee", "Residency proof needed")
            Else
                _familyAlerts.Remove(alert)
            End If
            RaiseEvent FamilyAlertsChanged(Me, New EventArgs(Of List(Of String))(_familyAlerts.Values.ToList()))
        End Sub

        ''' <summary>
        ''' The sign-in service grants rights per unit, the same for every agency, clinic and
        ''' record.
        ''' </summary>
        Public Function GetAccess(ByVal unit As String, ByVal localAgencyId As Integer, ByVal clinicId As Integer) As IUnitAccess
            Return GetAccess(unit)
        End Function

        Public Function GetAccess(ByVal unit As String, ByVal insertDt As DateTimeOffset) As IUnitAccess
            Return GetAccess(unit)
        End Function

        Public Function GetAccess(ByVal unit As String) As IUnitAccess
            Return Me.WorkItem.Services.Get(Of IUserAccessService)(True).GetAccess(unit)
        End Function

        Public Function ConfirmDeletion(ByVal what As String) As Boolean
            Return MessageBox.Show("Delete this " & what & "?", "Confirm Deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        End Function

        ''' <summary>
        ''' Each result shows as its error code's text, with the fields at fault in place of {0}.
        ''' </summary>
        Public Sub DisplayErrorMessages(ByVal results As ClientList(Of ValidationResults))
            Dim errorMessageService As IErrorMessageService = Me.WorkItem.Services.Get(Of IErrorMessageService)(True)
            Dim messages As New List(Of String)
            For Each resultSet As ValidationResults In results
                For Each result As WICValidationResult In resultSet
                    messages.Add(String.Format(errorMessageService.GetErrorMessage(CInt(result.ErrorCode)).PublicErrorDc, String.Join(", ", result.InputFields)))
                Next
            Next
            RaiseEvent ErrorMessagesChanged(Me, New EventArgs(Of List(Of String))(messages))
        End Sub

    End Class

End Namespace
