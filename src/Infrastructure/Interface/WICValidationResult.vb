Imports Microsoft.Practices.EnterpriseLibrary.Validation

Namespace Global.TALMEBEX.Infrastructure.Interface.BusinessEntities

    ''' <summary>
    ''' A validation result that names the screen fields at fault and the error code whose
    ''' message text describes the fault.
    ''' </summary>
    Public Class WICValidationResult
        Inherits ValidationResult

        Public ReadOnly InputFields As List(Of String)
        Public ReadOnly ErrorCode As String

        Public Sub New(ByVal inputFields As List(Of String), ByVal errorCode As String, ByVal target As Object, _
                       ByVal key As String, ByVal tag As String, ByVal validator As Validator)
            MyBase.New(errorCode, target, key, tag, validator)
            Me.InputFields = inputFields
            Me.ErrorCode = errorCode
        End Sub
    End Class

End Namespace
