Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.SignatureCaptureController.Interface.BusinessEntities

Namespace Global.TALMEBEX.SignatureCaptureController.Interface.BusinessEntities

    ''' <summary>
    ''' What the signature pad is asked to show: its text, the person types to choose from and
    ''' the language of its prompts.
    ''' </summary>
    Public Class SignatureRequest
        Public Property IsEmbeddedControl As Boolean
        Public Property SignaturePadText As String
        Public Property PersonType As ClientList(Of String)
        Public Property LanguageCd As String
        Public Property SignatureType As String
    End Class

    ''' <summary>
    ''' The pad's answer: the captured image and the chosen person type, or an error message
    ''' when no signature was given.
    ''' </summary>
    Public Class SignatureResponse
        Public Property ErrorMessage As String
        Public Property ImageCapture As Byte()
        Public Property ReasonCode As String
        Public Property PersonType As String
        Public Property SPP_ID As Integer?
        Public Property SignaturePadText As String
    End Class

End Namespace

Namespace Global.TALMEBEX.SignatureCaptureController.Interface.Services

    Public Interface ISignatureCaptureService
        Function GetSignature(ByVal request As SignatureRequest) As SignatureResponse
    End Interface

End Namespace
