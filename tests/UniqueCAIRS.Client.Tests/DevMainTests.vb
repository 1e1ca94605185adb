Imports System.Windows.Forms

''' <summary>The developers' window (DevMain): its "Launch Form w-Ribbon" button.</summary>
<Collection("User settings")>
Public Class DevMainTests

    <Fact>
    Public Sub TheRibbonButtonOpensTheRibbonFormAlone()
        ' The address window reads its lists from the database, which the signed-in test database holds.
        Using db As New SignedInTestDatabase(), dev As New CAIRS.DevMain
            dev.Show()
            DirectCast(dev.Controls("Button3"), Button).PerformClick()

            Dim opened = Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is CAIRS.FrmAddressDetails OrElse TypeOf f Is CAIRS.FrmWithRibbon).ToList()
            For Each f In opened
                f.Close()
            Next
            Assert.Equal({GetType(CAIRS.FrmWithRibbon)}, opened.Select(Function(f) f.GetType()))
        End Using
    End Sub

End Class
