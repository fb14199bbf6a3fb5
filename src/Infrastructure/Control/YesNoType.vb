Namespace Global.TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A Yes/No choice of two options (YesText, NoText) bound to a Yes/No/unknown value.
    ''' Clicking the chosen option again clears it, when the value can be unknown and NoToggle
    ''' is off. A user's choice is written to the bound data at once.
    ''' </summary>
    Public Class YesNoType
        Inherits UserControl

        Private ReadOnly _yes As New RadioButton()
        Private ReadOnly _no As New RadioButton()
        Private _value As Boolean?

        Public Event YesNoValueChanged As EventHandler

        Public Property CanBeNull As Boolean
        Public Property NoToggle As Boolean
        Public Property [ReadOnly] As Boolean

        Public Sub New()
            For Each choice As RadioButton In New RadioButton() {_yes, _no}
                choice.AutoCheck = False
                choice.AutoSize = True
                choice.Dock = DockStyle.Left
                AddHandler choice.Click, AddressOf OnChoiceClick
            Next
            Me.Controls.AddRange(New Windows.Forms.Control() {_no, _yes})
        End Sub

        Public Property YesText() As String
            Get
                Return _yes.Text
            End Get
            Set(ByVal value As String)
                _yes.Text = value
            End Set
        End Property

        Public Property NoText() As String
            Get
                Return _no.Text
            End Get
            Set(ByVal value As String)
                _no.Text = value
            End Set
        End Property

        Public Property NullableValue() As Boolean?
            Get
                Return _value
            End Get
            Set(ByVal value As Boolean?)
                _value = value
                _yes.Checked = value.HasValue AndAlso value.Value
                _no.Checked = value.HasValue AndAlso Not value.Value
            End Set
        End Property

        Private Sub OnChoiceClick(ByVal sender As Object, ByVal e As EventArgs)
            ' Mono's RadioButton flips Checked on a click even with AutoCheck off; the stored value is shown again.
            Me.NullableValue = _value
            If Me.ReadOnly Then
                Return
            End If
            Dim choice As Boolean? = sender Is _yes
            If Object.Equals(choice, _value) Then
                If Not CanBeNull OrElse NoToggle Then
                    Return
                End If
                choice = Nothing
            End If
            Me.NullableValue = choice
            For Each binding As Binding In Me.DataBindings
                If binding.PropertyName = "NullableValue" Then
                    binding.WriteValue()
                End If
            Next
            RaiseEvent YesNoValueChanged(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
