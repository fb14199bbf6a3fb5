Imports TALMEBEX.SystemParameterController.Interface.BusinessEntities

Namespace Global.TALMEBEX.SystemParameterController.Interface.BusinessEntities

    ''' <summary>
    ''' Wraps one parameter value as text. Callers must test the returned object for Nothing before
    ''' reading CharacterValue, since an undefined key gives no instance.
    ''' </summary>
    Public Class cSystemParameter
        Public Property CharacterValue As String
    End Class

End Namespace

Namespace Global.TALMEBEX.SystemParameterController.Interface.Services

    Public Interface ISystemParameterService
        ''' <summary>
        ''' Nothing when the parameter is not defined.
        ''' </summary>
        Function GetSystemParameter(ByVal key As String) As cSystemParameter
    End Interface

End Namespace
