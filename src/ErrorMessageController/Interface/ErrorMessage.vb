Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities

Namespace Global.TALMEBEX.ErrorMessageController.Interface.BusinessEntities

    ''' <summary>
    ''' The presenter uses PublicErrorDc as a String.Format pattern, with the joined field names
    ''' filling {0}.
    ''' </summary>
    Public Class cErrorMessage
        ''' <summary>
        ''' The text shown to the user.
        ''' </summary>
        Public Property PublicErrorDc As String
    End Class

End Namespace

Namespace Global.TALMEBEX.ErrorMessageController.Interface.Services

    Public Interface IErrorMessageService
        ''' <summary>
        ''' The presenter passes CInt of each result's ErrorCode, so "9001" becomes 9001.
        ''' </summary>
        Function GetErrorMessage(ByVal errorCode As Integer) As cErrorMessage
    End Interface

End Namespace
