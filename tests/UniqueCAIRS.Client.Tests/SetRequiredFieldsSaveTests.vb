Imports Unique.Utilities

''' <summary>
''' The set window's device fields that ConfiguredSetDevice.SetDeviceRequiredFields marks required
''' (SetColumnRequired) are checked by the record editor before a save: a set with no set type has
''' no identifier, and the save stops with the editor's required-field message.
''' </summary>
Public Class SetRequiredFieldsSaveTests

    <Fact>
    Public Sub AFieldMarkedRequiredStopsTheSaveUntilItHasAValue()
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("ConfiguredSetDevice")
        t.Columns.Add("GUID", GetType(Guid))
        Dim identifier As DataColumn = t.Columns.Add("Set_Device_Identifier", GetType(String))
        identifier.Caption = "Set Device Identifier"
        t.Columns.Add("IP_Address", GetType(String))
        t.Rows.Add(Guid.NewGuid, DBNull.Value, DBNull.Value)
        identifier.SetColumnRequired(True)
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(ds, 0, False)
            Assert.False(amc.ValidateAMCData(False))
            Assert.False(amc.Save("ConfiguredSetDevice.INSERT", False, True))

            amc.CurrentFieldValue("Set_Device_Identifier") = "1-5001"
            Assert.True(amc.ValidateAMCData(False))
        End Using
    End Sub

End Class
