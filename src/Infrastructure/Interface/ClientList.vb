Namespace Global.TALMEBEX.Infrastructure.Interface

    ''' <summary>
    ''' A bindable list with look-ups by property values. New items come from the AddingNew
    ''' handlers of the binding sources over it, so adding is allowed for any item type.
    ''' </summary>
    Public Class ClientList(Of T)
        Inherits BindingList(Of T)

        Public Sub New()
            Me.AllowNew = True
        End Sub

        ''' <summary>
        ''' Adds to result every item whose properties, named by the keys, equal the values.
        ''' </summary>
        Public Sub FindIntheList(ByVal criteria As Hashtable, ByVal result As ClientList(Of T))
            For Each item As T In Me
                If Matches(item, criteria) Then
                    result.Add(item)
                End If
            Next
        End Sub

        Public Function FindFirstInTheList(ByVal criteria As Hashtable) As T
            For Each item As T In Me
                If Matches(item, criteria) Then
                    Return item
                End If
            Next
            Return Nothing
        End Function

        Public Sub SortList(ByVal propertyName As String, ByVal direction As ListSortDirection)
            Dim sortProperty As PropertyDescriptor = TypeDescriptor.GetProperties(GetType(T))(propertyName)
            Dim sign As Integer = If(direction = ListSortDirection.Descending, -1, 1)
            Dim sorted As New List(Of T)(Me)
            sorted.Sort(Function(a, b) sign * Comparer.Default.Compare(sortProperty.GetValue(a), sortProperty.GetValue(b)))
            Me.RaiseListChangedEvents = False
            Me.Clear()
            For Each item As T In sorted
                Me.Add(item)
            Next
            Me.RaiseListChangedEvents = True
            Me.ResetBindings()
        End Sub

        Public Function ToArray() As T()
            Dim items(Me.Count - 1) As T
            Me.CopyTo(items, 0)
            Return items
        End Function

        Private Shared Function Matches(ByVal item As T, ByVal criteria As Hashtable) As Boolean
            For Each criterion As DictionaryEntry In criteria
                If Not Object.Equals(TypeDescriptor.GetProperties(item)(CStr(criterion.Key)).GetValue(item), criterion.Value) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
