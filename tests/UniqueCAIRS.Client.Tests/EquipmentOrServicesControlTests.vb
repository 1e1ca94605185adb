Imports System.Reflection

''' <summary>
''' The Equipment/Services pane (EquipmentOrServicesControl) of the set, circuit and other record windows: after a
''' load, SetFilter shows the rows of the show option its filter combo holds as text.
''' </summary>
Public Class EquipmentOrServicesControlTests

    <Fact>
    Public Sub ANewPaneShowsItsFirstShowOptionActiveCharges()
        Using pane As New CAIRS.EquipmentOrServicesControl
            Dim filter = DirectCast(GetType(CAIRS.EquipmentOrServicesControl).GetProperty("cboFilterForRows", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(pane), Infragistics.Win.UltraWinGrid.UltraCombo)

            Assert.Equal("Active Charges", filter.Text)
        End Using
    End Sub

End Class
