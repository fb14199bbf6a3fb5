Namespace Global.TALMEBEX.ClinicServicesDataModule.Interface.BusinessEntities

    ''' <summary>
    ''' Identity, change notification and change tracking shared by the family's entities.
    ''' </summary>
    Public MustInherit Class cEntityBase
        Implements INotifyPropertyChanged

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Public Property ID As Guid = Guid.NewGuid()
        Public Property isNew As Boolean
        Public Property isChanged As Boolean

        ''' <summary>
        ''' Stores a changed value, marks the entity changed and notifies every named property,
        ''' the stored one and those computed from it.
        ''' </summary>
        Protected Sub SetValue(Of T)(ByRef field As T, ByVal value As T, ByVal ParamArray propertyNames() As String)
            If Object.Equals(field, value) Then
                Return
            End If
            field = value
            Me.isChanged = True
            For Each propertyName As String In propertyNames
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
            Next
        End Sub
    End Class

End Namespace
