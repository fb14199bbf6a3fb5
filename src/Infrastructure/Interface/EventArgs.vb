Namespace Global.TALMEBEX.Infrastructure.Interface

    ''' <summary>
    ''' Carries one value to an event's handlers, set once in the constructor; the navigator's
    ''' DateEntered uses it for the entered date.
    ''' </summary>
    Public Class EventArgs(Of T)
        Inherits System.EventArgs

        Public ReadOnly Data As T

        Public Sub New(ByVal data As T)
            Me.Data = data
        End Sub
    End Class

    ''' <summary>
    ''' The same for two values, each set once in the constructor.
    ''' </summary>
    Public Class EventArgs(Of T1, T2)
        Inherits System.EventArgs

        Public ReadOnly Data1 As T1
        Public ReadOnly Data2 As T2

        Public Sub New(ByVal data1 As T1, ByVal data2 As T2)
            Me.Data1 = data1
            Me.Data2 = data2
        End Sub
    End Class

End Namespace
