' Checks that SetButtonRequiredFields moves the required flag when the selection changes from a
' feature button to a number button. A two-row button table is given to a new set, and a feature
' appearance is selected and applied. A number appearance is then selected and applied. After each
' call the column extension's ColumnRequired flag is read on the number and features columns.
Imports Unique.CAIRS.Common.Schema.SetManagementDerived

''' <summary>
''' The set window's button pane (ConfiguredSetDevice.SetButtonRequiredFields) marks the fields of
''' the selected button's kind required and clears those of the kind selected before.
''' </summary>
Public Class SetButtonRequiredFieldsTests

    <Fact>
    Public Sub ANumberButtonSelectedAfterAFeatureButtonRequiresItsNumberAndNoLongerTheFeatures()
        Dim confSet As New CAIRS.ConfiguredSetDevice(Guid.Empty, Unique.DTO.Table.Switch.SwitchType.Unknown, ConfigurationType.ConfiguredSet)
        Dim buttons As New DataTable("ConfiguredSetButton")
        buttons.Columns.Add("Button_Number", GetType(Byte))
        buttons.Columns.Add("Button_Type", GetType(Byte))
        buttons.Columns.Add("Button_Channel", GetType(Byte))
        buttons.Columns.Add("ConfSetButtonType", GetType(Integer))
        Dim number As DataColumn = buttons.Columns.Add("NumberPlanListingGUID", GetType(Guid))
        ' The features column takes its name from the set's FEATURES constant, so it is the same
        ' column the method marks or clears.
        Dim features As DataColumn = buttons.Columns.Add(CAIRS.ConfiguredSetDevice.FEATURES, GetType(String))
        ' Button 0 holds a number, button 1 a feature (ConfSetButtonType 0 and 1).
        buttons.Rows.Add(CByte(0), CByte(0), CByte(0), 0, DBNull.Value, DBNull.Value)
        buttons.Rows.Add(CByte(1), CByte(0), CByte(0), 1, DBNull.Value, DBNull.Value)
        confSet.Buttons = buttons

        confSet.SelectedAppearance = New CAIRS.ButtonAppearance(CAIRS.ButtonAppearance.AppearanceType.Feature, 1, 0, Guid.Empty, Guid.Empty, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0)
        confSet.SetButtonRequiredFields(Nothing)
        ' This first call must set features as required. Otherwise the False asserted at the end
        ' could not show that the second call cleared it; it could mean the flag was never set.
        Assert.True(Unique.Utilities.Extenders.DataObject.Properties.ColumnRequired(features))

        confSet.SelectedAppearance = New CAIRS.ButtonAppearance(CAIRS.ButtonAppearance.AppearanceType.Number, 0, 0, Guid.Empty, Guid.Empty, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0)
        ' The same method runs again with only SelectedAppearance changed, so any difference in
        ' the flags comes from the new selection.
        confSet.SetButtonRequiredFields(Nothing)

        Assert.True(Unique.Utilities.Extenders.DataObject.Properties.ColumnRequired(number))
        Assert.False(Unique.Utilities.Extenders.DataObject.Properties.ColumnRequired(features))
    End Sub

End Class
