Namespace Global.TALMEBEX.Infrastructure.Control

    Public Enum AcceptedType
        [String]
        NumberOnly
    End Enum

    ''' <summary>
    ''' Adds entry rules to the screen's controls: required labels show in red, NumberOnly boxes
    ''' take digits only (and a minus sign where negatives are allowed), an integer length caps
    ''' the digits, and a never-resized control keeps its size.
    ''' </summary>
    Public Class WICExtender
        Inherits Component
        Implements IExtenderProvider

        ''' <summary>
        ''' Each control's fore color from before its first SetRequired, so clearing Required
        ''' restores it instead of leaving the red.
        ''' </summary>
        Private ReadOnly _labelColors As New Dictionary(Of Windows.Forms.Control, Color)
        ''' <summary>
        ''' Holds each control's AcceptedType; a control's presence here also marks that OnKeyPress
        ''' is already attached to it.
        ''' </summary>
        Private ReadOnly _valueTypes As New Dictionary(Of Windows.Forms.Control, AcceptedType)
        Private ReadOnly _canBeNegative As New HashSet(Of Windows.Forms.Control)

        Public Sub New(ByVal container As IContainer)
            ' Adding itself to the form's container lets the container dispose it with the form's
            ' other components.
            container.Add(Me)
        End Sub

        Public Function CanExtend(ByVal extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
            Return TypeOf extendee Is Windows.Forms.Control
        End Function

        Public Sub SetRequired(ByVal control As Windows.Forms.Control, ByVal value As Boolean)
            If Not _labelColors.ContainsKey(control) Then
                _labelColors(control) = control.ForeColor
            End If
            ' Example: a black label set Required True remembers black and turns red; set False,
            ' it returns to black.
            control.ForeColor = If(value, Color.Red, _labelColors(control))
        End Sub

        Public Sub SetNeverResize(ByVal control As Windows.Forms.Control, ByVal value As Boolean)
            ' A MaximumSize equal to the current size stops the control growing past it;
            ' Size.Empty lifts the limit.
            control.MaximumSize = If(value, control.Size, Size.Empty)
        End Sub

        Public Sub SetCanBeNegative(ByVal control As Windows.Forms.Control, ByVal value As Boolean)
            If value Then
                _canBeNegative.Add(control)
            Else
                _canBeNegative.Remove(control)
            End If
        End Sub

        Public Sub SetIntegerLength(ByVal control As Windows.Forms.Control, ByVal value As Byte)
            ' Zero, and controls that are not text boxes, are ignored; MaxLength counts every
            ' character, so a length of 3 with negatives allowed fits "-12" but not "-123".
            If value > 0 AndAlso TypeOf control Is TextBoxBase Then
                CType(control, TextBoxBase).MaxLength = value
            End If
        End Sub

        Public Sub SetValueType(ByVal control As Windows.Forms.Control, ByVal value As AcceptedType)
            If Not _valueTypes.ContainsKey(control) Then
                ' The handler is attached once per control, however often its type is set again.
                AddHandler control.KeyPress, AddressOf OnKeyPress
            End If
            _valueTypes(control) = value
        End Sub

        Private Sub OnKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
            Dim control As Windows.Forms.Control = CType(sender, Windows.Forms.Control)
            ' Control characters such as Backspace always pass, and for allowed controls the minus
            ' sign passes in any position; a String control keeps every key.
            If _valueTypes(control) = AcceptedType.NumberOnly AndAlso Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) _
                    AndAlso Not (e.KeyChar = "-"c AndAlso _canBeNegative.Contains(control)) Then
                e.Handled = True
            End If
        End Sub

    End Class

End Namespace
