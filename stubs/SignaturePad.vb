' Stand-in for the signature pad, a device: a dialog shows the request's text and language and
' its person types, and the signature is drawn with the mouse. Sign answers with the drawing as
' a PNG image and the chosen person type; Cancel answers with an error message.
Imports System.Drawing.Imaging
Imports System.IO
Imports TALMEBEX.SignatureCaptureController.Interface.BusinessEntities
Imports TALMEBEX.SignatureCaptureController.Interface.Services

Namespace Global.TALMEBEX.Stubs

    Public Class SignaturePadService
        Implements ISignatureCaptureService

        Public Function GetSignature(ByVal request As SignatureRequest) As SignatureResponse Implements ISignatureCaptureService.GetSignature
            Using pad As New SignaturePadDialog(request)
                If pad.ShowDialog() <> DialogResult.OK Then
                    Return New SignatureResponse With {.ErrorMessage = "The signature was cancelled."}
                End If
                Using image As New MemoryStream()
                    pad.Drawing.Save(image, ImageFormat.Png)
                    Return New SignatureResponse With {.ImageCapture = image.ToArray(), .PersonType = CStr(pad.cboPersonType.SelectedItem), _
                                                       .SignaturePadText = request.SignaturePadText}
                End Using
            End Using
        End Function
    End Class

    Public Class SignaturePadDialog
        Inherits Form

        Public ReadOnly Drawing As New Bitmap(360, 120)
        Friend ReadOnly cboPersonType As New ComboBox()
        Friend ReadOnly btnSign As New Button()
        Friend ReadOnly btnCancel As New Button()
        Private ReadOnly _canvas As New PictureBox()
        Private _lastPoint As Point

        Public Sub New(ByVal request As SignatureRequest)
            Me.Name = "SignaturePadDialog"
            Me.Text = "Signature Pad (" & request.LanguageCd & ")"
            Me.ClientSize = New Size(380, 220)
            Dim prompt As New Label With {.Text = request.LanguageCd & ": " & request.SignaturePadText, .Location = New Point(220, 33), .Size = New Size(150, 20)}
            cboPersonType.DropDownStyle = ComboBoxStyle.DropDownList
            cboPersonType.Location = New Point(10, 30)
            cboPersonType.Width = 200
            cboPersonType.Items.AddRange(request.PersonType.Cast(Of Object)().ToArray())
            Using graphics As Graphics = Graphics.FromImage(Drawing)
                graphics.Clear(Color.White)
            End Using
            _canvas.Image = Drawing
            _canvas.Location = New Point(10, 60)
            _canvas.Size = Drawing.Size
            btnSign.Text = "Sign"
            btnSign.DialogResult = DialogResult.OK
            btnSign.Location = New Point(214, 188)
            btnCancel.Text = "Cancel"
            btnCancel.DialogResult = DialogResult.Cancel
            btnCancel.Location = New Point(295, 188)
            AddHandler _canvas.MouseDown, Sub(sender, e) _lastPoint = e.Location
            AddHandler _canvas.MouseMove, AddressOf Draw
            Me.Controls.AddRange(New Control() {prompt, cboPersonType, _canvas, btnSign, btnCancel})
            Me.AcceptButton = btnSign
            Me.CancelButton = btnCancel
        End Sub

        Private Sub Draw(ByVal sender As Object, ByVal e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then
                Using graphics As Graphics = Graphics.FromImage(Drawing)
                    graphics.DrawLine(Pens.Black, _lastPoint, e.Location)
                End Using
                _lastPoint = e.Location
                _canvas.Invalidate()
            End If
        End Sub
    End Class

End Namespace
