Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.CodeController.Interface.BusinessEntities

Namespace Global.TALMEBEX.CodeController.Interface.BusinessEntities

    ''' <summary>
    ''' One code of a code table; Status "A" marks an active code.
    ''' </summary>
    Public Class cCode
        Public Property AssignedCd As String
        Public Property LongDc As String
        Public Property Status As String
    End Class

    ''' <summary>
    ''' The codes of one code owner (code table).
    ''' </summary>
    Public Class cCodeOwner
        Public ReadOnly Property cCodeList As New ClientList(Of cCode)
    End Class

End Namespace

Namespace Global.TALMEBEX.CodeController.Interface.Services

    Public Interface ICodeService
        Function GetCodeList(ByVal ownerId As Integer, ByVal includeInactive As Boolean) As cCodeOwner
    End Interface

End Namespace
