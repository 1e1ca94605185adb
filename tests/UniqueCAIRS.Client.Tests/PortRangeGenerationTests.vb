Imports Unique.CAIRS.Common.Schema

''' <summary>The port range window's generated port names (FrmSwitchPortAddRange.PortRangeSpecification, as its preview and save build them).</summary>
Public Class PortRangeGenerationTests

    <Fact>
    Public Sub AHexRangeTypedInLowerCaseStopsAtItsEndingName()
        ' A port group with no range mask, as a new group has.
        Dim dsGroup As DataSet = Unique.CAIRS.Common.Schema.Utility.GetDatasetFromSchema(New PortGroup, False, False)
        dsGroup.EnforceConstraints = False
        Dim group As New Unique.CAIRS.Common.Helpers.Switch.Port.Group(dsGroup)
        group.NewRow()
        group.Values.GUID = Guid.NewGuid()
        group.AddCurrentRow()
        Dim spec As New CAIRS.FrmSwitchPortAddRange.PortRangeSpecification(group)

        ' Mask "A H", ports "P a" to "P f": six names, the hex digit typed in lower case.
        Dim range As DataRow = spec.DataSetForRange.Tables(0).Rows(0)
        range(InMemory.SwitchManagePortRange.AdditionalFields.Port_Mask.ToString) = "A H"
        range(InMemory.SwitchManagePortRange.AdditionalFields.Beginning_Port_Name.ToString) = "P a"
        range(InMemory.SwitchManagePortRange.AdditionalFields.Ending_Port_Name.ToString) = "P f"
        range(New PortDetail().Fn(PortDetail.Fields.Multi_Mode_Service_Type, False)) = 0

        Dim ports As DataTable = spec.GenerateRecordsFromRange().Tables(0)

        Dim names As List(Of String) = ports.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(New PortDetail().Fn(PortDetail.Fields.Port_Name, False)))).ToList()
        Assert.Equal(6, names.Count)
        Assert.Equal("P F", names(5))
    End Sub

End Class
