Imports System.Reflection

''' <summary>
''' An EWSD set's device pane: the set window hands its device grid to the set
''' (ConfiguredSetEWSD.SetSwitchSpecificFieldNames), which captions the pane's port and class of
''' service columns with the EWSD names.
''' </summary>
Public Class EWSDSetDevicePaneTests

    Private Shared Function Message(name As String) As String
        Dim messages As Type = GetType(CAIRS.ConfiguredSetEWSD).Assembly.GetType("CAIRS.My.Resources.Messages")
        Return CStr(messages.GetProperty(name, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing))
    End Function

    <Fact>
    Public Sub TheDevicePaneTakesTheEWSDPortAndClassOfServiceCaptions()
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("ConfiguredSetDevice")
        For Each name In {"GUID", "PortGUID", "ClassOfServiceGUID", "COSNameGUID", "ClassOfRestrictionGUID", "CORNameGUID", "ClassOfServiceDataGUID", "ClassOfRestrictionDataGUID"}
            t.Columns.Add(name, GetType(Guid))
        Next
        t.Rows.Add(Guid.NewGuid)
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(ds, 0, False)
            Dim confSet As New CAIRS.ConfiguredSetEWSD(Guid.Empty)
            confSet.SetSwitchSpecificFieldNames(amc.TheGrid, Nothing)

            Dim band = amc.TheGrid.DisplayLayout.Bands(0)
            Assert.Equal(Message("SwitchPortName_EWSD"), band.Columns("PortGUID").Header.Caption)
            Assert.Equal(Message("SwitchClassOfServiceName_EWSD") & " Data", band.Columns("ClassOfServiceDataGUID").Header.Caption)
        End Using
    End Sub

End Class
