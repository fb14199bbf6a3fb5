Namespace Global.TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A check box bound to a Yes/No/unknown value (Selected); unknown shows unchecked. Reverse
    ''' shows a No as checked.
    ''' </summary>
    Public Class ToggleCheckBox
        Inherits CheckBox

        ''' <summary>
        ''' The stored Yes/No/unknown value; Checked only shows it, so an unknown stays unknown
        ''' until the user clicks.
        ''' </summary>
        Private _selected As Boolean?
        Private _showing As Boolean

        Public Property AllowNull As Boolean
        Public Property IsReadOnly As Boolean
        Public Property ActiveControl As Boolean
        Public Property ChildControl As Windows.Forms.Control
        Public Property ControlName As String
        Public Property ForceDisable As Boolean
        Public Property Reverse As Boolean

        ''' <summary>
        ''' ReadOnly is AutoCheck inverted: when read-only, a click no longer toggles the box.
        ''' </summary>
        Public Property [ReadOnly]() As Boolean
            Get
                Return Not Me.AutoCheck
            End Get
            Set(ByVal value As Boolean)
                Me.AutoCheck = Not value
            End Set
        End Property

        Public Property Selected() As Boolean?
            Get
                ' Without AllowNull, an unknown value reads as False.
                Return If(AllowNull, _selected, _selected.GetValueOrDefault())
            End Get
            Set(ByVal value As Boolean?)
                _selected = value
                _showing = True
                ' Example: with Reverse on and value False, False <> True gives True, so the box
                ' shows checked; Nothing shows unchecked whatever Reverse is.
                Me.Checked = value.HasValue AndAlso value.Value <> Reverse
                _showing = False
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(ByVal e As EventArgs)
            If Not _showing Then
                ' The same mapping in reverse: with Reverse on, an unchecked box stores True; only
                ' the Selected binding is then written back.
                _selected = Me.Checked <> Reverse
                For Each binding As Binding In Me.DataBindings
                    If binding.PropertyName = "Selected" Then
                        binding.WriteValue()
                    End If
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub

    End Class

End Namespace
