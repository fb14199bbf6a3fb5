Namespace Global.TALMEBEX.Infrastructure.Layout

    ''' <summary>
    ''' Base of the screens the shell hosts: a header, the modified-by line, a focus sink, and
    ''' the read-only and security hooks each screen fills in. Security is applied on load.
    ''' </summary>
    Public MustInherit Class BaseClass_Form
        Inherits Form

        Friend WithEvents lblmodifiedDate As Label
        Friend WithEvents lblModifiedUser As Label
        ''' <summary>
        ''' Takes the focus away from the data fields, so pending edits are written back.
        ''' </summary>
        Friend WithEvents txtFocus As TextBox

        ''' <summary>
        ''' The title the shell shows for this screen.
        ''' </summary>
        Public Property HeaderText As String

        Public Sub New()
            Me.lblmodifiedDate = New Label()
            Me.lblModifiedUser = New Label()
            Me.txtFocus = New TextBox()
            Me.txtFocus.Location = New Point(-100, -100)
            Me.txtFocus.TabStop = False
            Me.Controls.AddRange(New Windows.Forms.Control() {Me.lblmodifiedDate, Me.lblModifiedUser, Me.txtFocus})
        End Sub

        Protected MustOverride Sub MakeReadOnly(ByVal value As Boolean)

        Protected MustOverride Sub SetSecurity()

        Private ReadOnly _bindings As New List(Of Binding)
        Private Shared ReadOnly RaiseCurrentItemChanged As Reflection.MethodInfo = _
            GetType(BindingSource).GetMethod("OnCurrentItemChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Private Shared ReadOnly ComponentEvents As Reflection.PropertyInfo = _
            GetType(Component).GetProperty("Events", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Private Shared ReadOnly CurrentChangedKey As Object = _
            GetType(BindingSource).GetField("CurrentChangedEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            AttachBindings(Me)
            For Each source As BindingSource In _bindings.Select(Function(b) b.DataSource).OfType(Of BindingSource)().Distinct().ToList()
                AddHandler source.ListChanged, AddressOf OnBoundItemChanged
                ' Mono raises CurrentChanged before the bound controls follow the new record, and a
                ' control that loses the focus then writes the last record's value into the new
                ' one; the controls are made to show it ahead of the screen's handlers.
                Dim events As EventHandlerList = CType(ComponentEvents.GetValue(source, Nothing), EventHandlerList)
                events(CurrentChangedKey) = [Delegate].Combine(New EventHandler(AddressOf ShowCurrent), events(CurrentChangedKey))
            Next
            SetSecurity()
        End Sub

        ''' <summary>
        ''' Shows the current record in the bound controls. With none, Mono leaves the last
        ''' record's values there, so the controls are emptied.
        ''' </summary>
        Private Sub ShowCurrent(ByVal sender As Object, ByVal e As EventArgs)
            Dim source As BindingSource = CType(sender, BindingSource)
            For Each binding As Binding In _bindings.Where(Function(b) b.DataSource Is source).ToList()
                If source.Current IsNot Nothing Then
                    binding.ReadValue()
                ElseIf binding.PropertyName = "SelectedValue" Then
                    ' Mono's SelectedValue takes no Nothing.
                    CType(binding.Control, ListControl).SelectedIndex = -1
                Else
                    Dim shown As PropertyDescriptor = TypeDescriptor.GetProperties(binding.Control)(binding.PropertyName)
                    shown.SetValue(binding.Control, If(shown.PropertyType.IsValueType, Activator.CreateInstance(shown.PropertyType), Nothing))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Mono neither shows a current record's changed property in the bound controls nor
        ''' raises CurrentItemChanged for it; both are done here.
        ''' </summary>
        Private Sub OnBoundItemChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            Dim source As BindingSource = CType(sender, BindingSource)
            If e.ListChangedType = ListChangedType.ItemChanged AndAlso e.NewIndex = source.Position Then
                ShowCurrent(source, EventArgs.Empty)
                RaiseCurrentItemChanged.Invoke(source, New Object() {EventArgs.Empty})
            End If
        End Sub

        ''' <summary>
        ''' Mono leaves some bindings in nested containers without their binding source; adding
        ''' them again attaches them.
        ''' </summary>
        Private Sub AttachBindings(ByVal parent As Windows.Forms.Control)
            For Each child As Windows.Forms.Control In parent.Controls
                For Each binding As Binding In child.DataBindings.Cast(Of Binding)().ToList()
                    If binding.BindingManagerBase Is Nothing Then
                        child.DataBindings.Remove(binding)
                        child.DataBindings.Add(binding)
                    End If
                    ' Mono writes DBNull, which a String member refuses, for a control that shows
                    ' nothing and then cancels its Validating, so leaving or closing is blocked.
                    binding.DataSourceNullValue = Nothing
                    _bindings.Add(binding)
                Next
                AttachBindings(child)
            Next
        End Sub

    End Class

End Namespace
