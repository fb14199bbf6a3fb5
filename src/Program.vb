Imports System.IO
Imports Microsoft.Practices.CompositeUI
Imports TALMEBEX.ClinicServicesDataModule.Interface.Services
Imports TALMEBEX.CodeController.Interface.Services
Imports TALMEBEX.ErrorMessageController.Interface.Services
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.SignatureCaptureController.Interface.Services
Imports TALMEBEX.Stubs
Imports TALMEBEX.SystemParameterController.Interface.Services
Imports TALMEBEX.ZipCodeLookUpController.Interface.Services

''' <summary>
''' Starts the shell with the Contact/Address screen of the family the clinic server holds.
''' </summary>
Public Module Program

    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(CreateShell(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")))
    End Sub

    ''' <summary>
    ''' Registers the services in the root WorkItem, then builds the shell and the screen through
    ''' it, so the screen's presenter and its services are injected and their events wired.
    ''' </summary>
    Public Function CreateShell(ByVal dataFolder As String) As ShellForm
        Dim rootWorkItem As New WorkItem()
        With rootWorkItem.Services
            .Add(Of IClinicServicesDataModuleService)(New ClinicServicesDataModuleService(dataFolder))
            .Add(Of IEntityTranslatorService)(New EntityTranslatorService())
            .Add(Of IZipCodeService)(New ZipCodeService(dataFolder))
            .Add(Of ICodeService)(New CodeService(dataFolder))
            .Add(Of ISystemParameterService)(New SystemParameterService(dataFolder))
            .Add(Of IErrorMessageService)(New ErrorMessageService(dataFolder))
            .Add(Of ISignatureCaptureService)(New SignaturePadService())
            .Add(Of IUserAccessService)(New UserAccessService())
        End With
        Dim shell As ShellForm = rootWorkItem.Items.AddNew(Of ShellForm)()
        shell.ShowView(rootWorkItem.Items.AddNew(Of FamilyContactAddressView)())
        Return shell
    End Function

End Module
