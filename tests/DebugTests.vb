Public Class DebugTests
    <Fact>
    Public Sub Dump()
        Using s As New Screen()
            AddHandler s.View.txtAltPhone.TextChanged, Sub() Console.WriteLine("X textchanged [" & s.View.txtAltPhone.Text & "] data=" & s.Presenter.Data.AltPhoneNumber)
            s.View.txtAltPhone.Text = String.Empty
            Console.WriteLine("X after [" & s.View.txtAltPhone.Text & "] data=" & s.Presenter.Data.AltPhoneNumber)
        End Using
    End Sub
End Class
