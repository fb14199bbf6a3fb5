Namespace Global.TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A code combo: read-only it lists every code (MyList), so a stored inactive code still
    ''' shows; editable it offers the active codes (MyActiveList). A user's pick is written to
    ''' the bound data at once.
    ''' </summary>
    Public Class WICComboBox
        Inherits ComboBox

        Private Const WM_KEYDOWN As Integer = &H100
        Private Const WM_CHAR As Integer = &H102
        Private Const WM_LBUTTONDOWN As Integer = &H201
        Private Const WM_LBUTTONDBLCLK As Integer = &H203
        Private Const WM_MOUSEWHEEL As Integer = &H20A

        Private _myList, _myActiveList As IList
        Private _readOnly, _picked As Boolean

        Public Property AllowNull As Boolean
        Public Property Type As AcceptedType

        Public Property MyList() As IList
            Get
                Return _myList
            End Get
            Set(ByVal value As IList)
                _myList = value
                ApplyList()
            End Set
        End Property

        Public Property MyActiveList() As IList
            Get
                Return _myActiveList
            End Get
            Set(ByVal value As IList)
                _myActiveList = value
                ApplyList()
            End Set
        End Property

        Public Property [ReadOnly]() As Boolean
            Get
                Return _readOnly
            End Get
            Set(ByVal value As Boolean)
                _readOnly = value
                Me.BackColor = If(value, SystemColors.Control, SystemColors.Window)
                ApplyList()
            End Set
        End Property

        ''' <summary>
        ''' The selected value, or Nothing for no selection (allowed when AllowNull is set).
        ''' </summary>
        Public Property NullableValue() As Object
            Get
                Return If(Me.SelectedIndex < 0, Nothing, Me.SelectedValue)
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse IsDBNull(value) OrElse (AllowNull AndAlso String.IsNullOrEmpty(value.ToString())) Then
                    Me.SelectedIndex = -1
                    If Me.SelectedIndex >= 0 Then
                        ' Mono moves the list's position from -1 to its first entry and selects that; from there -1 holds.
                        Me.SelectedIndex = -1
                    End If
                Else
                    Me.SelectedValue = value
                End If
            End Set
        End Property

        Private Sub ApplyList()
            If _myList Is Nothing Then
                Return
            End If
            Dim list As IList = If(_readOnly OrElse _myActiveList Is Nothing, _myList, _myActiveList)
            If Me.DataSource IsNot list Then
                Me.DataSource = list
                For Each binding As Binding In Me.DataBindings
                    binding.ReadValue()
                Next
            End If
        End Sub

        Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
            WriteBindings()
            MyBase.OnSelectionChangeCommitted(e)
        End Sub

        ''' <summary>
        ''' Mono commits no pick made with the keys; such a pick is written when the box is left.
        ''' Mono also selects a new list's first entry where the box is bound to no record; such a
        ''' box shows nothing.
        ''' </summary>
        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Me.SelectedIndex >= 0 AndAlso Me.DataBindings.Count > 0 AndAlso Me.DataBindings(0).BindingManagerBase IsNot Nothing _
                    AndAlso Me.DataBindings(0).BindingManagerBase.Position < 0 Then
                Me.SelectedIndex = -1
                Return
            End If
            _picked = _picked OrElse Me.Focused
            MyBase.OnSelectedIndexChanged(e)
        End Sub

        Protected Overrides Sub OnValidated(ByVal e As EventArgs)
            If _picked Then
                WriteBindings()
            End If
            MyBase.OnValidated(e)
        End Sub

        Private Sub WriteBindings()
            _picked = False
            For Each binding As Binding In Me.DataBindings
                binding.WriteValue()
            Next
        End Sub

        Protected Overrides Sub WndProc(ByRef m As Message)
            If _readOnly AndAlso (m.Msg = WM_KEYDOWN OrElse m.Msg = WM_CHAR OrElse m.Msg = WM_LBUTTONDOWN _
                    OrElse m.Msg = WM_LBUTTONDBLCLK OrElse m.Msg = WM_MOUSEWHEEL) Then
                Return
            End If
            MyBase.WndProc(m)
        End Sub

    End Class

End Namespace
