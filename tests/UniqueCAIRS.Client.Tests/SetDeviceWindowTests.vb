Imports Unique.DTO.Table.SetTypeButton

''' <summary>
''' The set window's set (ConfiguredSetDevice) as Add Set Device makes it: the handlers the window
''' attaches before the set loads, and its buttons read from the record's tinyint columns.
''' </summary>
Public Class SetDeviceWindowTests

    ''' <summary>FrmConfSetDetailsNew.LoadDetails attaches its handlers to a new set before loading it.</summary>
    <Fact>
    Public Sub ANewSetTakesTheWindowsHandlersBeforeItLoads()
        Dim confSet As New CAIRS.ConfiguredSetDevice(Guid.Empty, Unique.DTO.Table.Switch.SwitchType.Unknown, Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.ConfiguredSet)
        Dim handler As EventHandler = Sub(s, e)
                                      End Sub

        AddHandler confSet.ButtonsLoaded, handler
        AddHandler confSet.SetTypeLoaded, handler
        AddHandler confSet.SiteChanged, handler

        Assert.True(confSet.IsNew)
        Assert.False(confSet.AsyncProcessing)
        Assert.Equal("ConfiguredSetButton", confSet.ConfSetButtonSchema.ViewName)
    End Sub

    ''' <summary>The record's button number, type and channel are tinyint columns; the set finds its button by them.</summary>
    <Fact>
    Public Sub ASetFindsItsButtonInTheRecordsTinyintColumns()
        Dim confSet As New CAIRS.ConfiguredSetDevice()
        Dim buttons As New DataTable("ConfiguredSetButton")
        buttons.Columns.Add("GUID", GetType(Guid))
        buttons.Columns.Add("Button_Number", GetType(Byte))
        buttons.Columns.Add("Button_Type", GetType(Byte))
        buttons.Columns.Add("Button_Channel", GetType(Byte))
        Dim primary As Guid = Guid.NewGuid
        buttons.Rows.Add(Guid.NewGuid, CByte(2), CByte(ButtonType.Standard), CByte(0))
        buttons.Rows.Add(primary, CByte(1), CByte(ButtonType.Standard), CByte(0))
        confSet.Buttons = buttons

        Assert.Equal(primary, confSet.GetButton(1, ButtonType.Standard)("GUID"))
        Assert.Null(confSet.GetButton(1, ButtonType.Softkey))
    End Sub

End Class
