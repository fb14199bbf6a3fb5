' Stand-in for the sign-in service, which can't be had here: the signed-in user's rights come
' from the TALMEBEX_USER_RIGHTS setting (environment variable), a comma-separated list of View,
' Edit, Add and Delete; unset, the user has all four. The same rights apply to every unit.
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.Services

Namespace Global.TALMEBEX.Stubs

    Public Class UserAccessService
        Implements IUserAccessService

        Public Function GetAccess(ByVal unit As String) As IUnitAccess Implements IUserAccessService.GetAccess
            Dim setting As String = If(Environment.GetEnvironmentVariable("TALMEBEX_USER_RIGHTS"), "View,Edit,Add,Delete")
            Return New UserAccess(setting.Split(","c).Select(Function(right) right.Trim().ToUpperInvariant()).ToList())
        End Function

        Private Class UserAccess
            Implements IUnitAccess

            Private ReadOnly _rights As List(Of String)

            Public Sub New(ByVal rights As List(Of String))
                _rights = rights
            End Sub

            Public ReadOnly Property CanView() As Boolean Implements IUnitAccess.CanView
                Get
                    Return _rights.Contains("VIEW")
                End Get
            End Property

            Public ReadOnly Property CanEdit() As Boolean Implements IUnitAccess.CanEdit
                Get
                    Return _rights.Contains("EDIT")
                End Get
            End Property

            Public ReadOnly Property CanAdd() As Boolean Implements IUnitAccess.CanAdd
                Get
                    Return _rights.Contains("ADD")
                End Get
            End Property

            Public ReadOnly Property CanDelete() As Boolean Implements IUnitAccess.CanDelete
                Get
                    Return _rights.Contains("DELETE")
                End Get
            End Property
        End Class
    End Class

End Namespace
