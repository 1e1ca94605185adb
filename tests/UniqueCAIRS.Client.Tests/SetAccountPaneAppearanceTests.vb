Imports System.Reflection
Imports Unique.CAIRS.Common.Schema.SetManagementDerived

''' <summary>
''' The set window's Account pane asks the window for the set's numbers (BeforeLoadCallAccounts) as it loads.
''' </summary>
Public Class SetAccountPaneAppearanceTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' A number put on a second button of the set: NumberAppearanceManager marks the first button "Primary" and the
    ''' other "Secondary Appearance" in the Appearance column. The pane is offered the number once, on its first button (with
    ''' no set type loaded, button 0 is the set's primary).
    ''' </summary>
    <Fact>
    Public Sub ANumberOnTwoButtonsIsOfferedOnceOnItsPrimaryButton()
        Dim confSet As New CAIRS.ConfiguredSetDevice(Guid.Empty, Unique.DTO.Table.Switch.SwitchType.Unknown, ConfigurationType.ConfiguredSet)
        Dim record As New DataSet
        Dim buttons As DataTable = record.Tables.Add("ConfiguredSetButton")
        buttons.Columns.Add("Button_Number", GetType(Byte))
        buttons.Columns.Add("Button_Type", GetType(Byte))
        buttons.Columns.Add("Button_Channel", GetType(Byte))
        buttons.Columns.Add("Appearance", GetType(String))
        buttons.Columns.Add("Blank", GetType(Boolean))
        buttons.Columns.Add("NumberPlanListingGUID", GetType(Guid))
        Dim listing As Guid = Guid.NewGuid
        buttons.Rows.Add(CByte(0), CByte(0), CByte(0), CAIRS.NumberAppearanceManager.PrimaryAppearance, False, listing)
        buttons.Rows.Add(CByte(1), CByte(0), CByte(0), CAIRS.NumberAppearanceManager.SecondaryAppearance, False, listing)
        Dim numbers As DataTable = record.Tables.Add("DropDown_NumberPlanListingGUID")
        numbers.Columns.Add("ValueKEY", GetType(Guid))
        numbers.Columns.Add("DataVALUE", GetType(String))
        numbers.Rows.Add(listing, "5005")
        GetType(CAIRS.ConfiguredSetDevice).GetField("_setRecord", Flags).SetValue(confSet, record)
        confSet.Buttons = buttons
        Dim e As New CAIRS.BeforeLoadCallAccountsEventArgs

        Using details As New CAIRS.FrmConfSetDetailsNew(Nothing, Guid.Empty, Unique.DTO.Table.Switch.SwitchType.Unknown, ConfigurationType.ConfiguredSet)
            GetType(CAIRS.FrmConfSetDetailsNew).GetField("confSet", Flags).SetValue(details, confSet)
            Try
                GetType(CAIRS.FrmConfSetDetailsNew).GetMethod("BeforeLoadCallAccounts", Flags).Invoke(details, {details, e})
            Catch ex As TargetInvocationException
                Throw ex.InnerException
            End Try
        End Using

        Dim offered = Assert.Single(e.LstNumbersToLoad)
        Assert.Equal("5005", offered.DirectoryNumber)
        Assert.Equal(listing, offered.NumberPlanListingGuid)
        Assert.Equal(0, offered.ButtonNumber)
        Assert.True(offered.IsPrimaryListing)
    End Sub

End Class
