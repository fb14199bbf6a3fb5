''' <summary>
''' The program's start builds the screen with its presenter and services and binds the family.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartBindsTheSeededFamily()
        Using screen As New Screen()
            Assert.Equal("(515) 555-0143", screen.View.txtHomePhone.Text)
            Assert.Equal("(515) 555-0178", screen.View.txtAltPhone.Text)
            Assert.Equal({"02/01/2023", "06/15/2025"}, screen.View.addressNavigatorPhysical.cboNavigator.Items.Cast(Of String)())
            Assert.Equal({"06/15/2025"}, screen.View.addressNavigatorMailing.cboNavigator.Items.Cast(Of String)())
            Assert.Equal("412 Lincoln Way", screen.View.txtAddressLine1Physical.Text)
            Assert.Equal("Contact/Address", screen.View.HeaderText)
        End Using
    End Sub

End Class
