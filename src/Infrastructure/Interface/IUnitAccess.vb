Namespace Global.TALMEBEX.Infrastructure.Interface

    ''' <summary>
    ''' What the signed-in user may do in one unit (a screen or part of one).
    ''' </summary>
    Public Interface IUnitAccess
        ReadOnly Property CanView() As Boolean
        ReadOnly Property CanEdit() As Boolean
        ReadOnly Property CanAdd() As Boolean
        ReadOnly Property CanDelete() As Boolean
    End Interface

End Namespace

Namespace Global.TALMEBEX.Infrastructure.Interface.Services

    ''' <summary>
    ''' Hands out the signed-in user's rights on a unit.
    ''' </summary>
    Public Interface IUserAccessService
        Function GetAccess(ByVal unit As String) As IUnitAccess
    End Interface

    ''' <summary>
    ''' Translates between the program's entities and the server's; the presenters only take it.
    ''' </summary>
    Public Interface IEntityTranslatorService
    End Interface

End Namespace
