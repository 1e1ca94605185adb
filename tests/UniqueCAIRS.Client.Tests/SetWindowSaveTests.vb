Imports System.Reflection
Imports Unique.CAIRS.Common.Schema.SetManagementDerived
Imports Unique.Utilities

''' <summary>
''' The set window's save (FrmConfSetDetailsNew.SaveDetails, which the window's Save and its "Save changes before
''' closing?" call) goes through the set's own check and Save.
''' </summary>
Public Class SetWindowSaveTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>A new set's record as the window holds it: its device row and (no) buttons.</summary>
    Friend Shared Sub GiveRecord(confSet As CAIRS.ConfiguredSetDevice)
        Dim record As New DataSet
        Dim device As DataTable = record.Tables.Add("ConfiguredSetDevice")
        device.Columns.Add("GUID", GetType(Guid))
        device.Rows.Add(Guid.NewGuid)
        Dim buttons As DataTable = record.Tables.Add("ConfiguredSetButton")
        buttons.Columns.Add("GUID", GetType(Guid))
        buttons.Columns.Add("ConfSetButtonType", GetType(Byte))
        GetType(CAIRS.ConfiguredSetDevice).GetField("_setRecord", Flags).SetValue(confSet, record)
        confSet.DeviceTbl = device
        confSet.DeviceRow = device.Rows(0)
        confSet.Buttons = buttons
    End Sub

    ''' <summary>
    ''' A new set converted to a hunt group pilot (Convert.MultilineHuntGroup) and saved with no Hunt Group Name: the
    ''' set's check (HasErrors, with its hunt group's) stops the save with its required-field message, and nothing is sent.
    ''' </summary>
    <Fact>
    Public Sub ANewHuntPilotWithNoNameStopsAtTheSetsRequiredFieldMessage()
        Dim confSet As New CAIRS.ConfiguredSetEWSDMultiLineHunt(Guid.Empty, ConfigurationType.MultiLineHuntPrimary)
        GiveRecord(confSet)
        ' The hunt group's pilot row (its name required and not given) and the pilot's own member row, as MLHG loads them for a new pilot.
        Dim pilot As New DataSet
        Dim group As DataTable = pilot.Tables.Add("SwitchHuntGroup")
        group.Columns.Add("GUID", GetType(Guid))
        Dim name As DataColumn = group.Columns.Add("Hunt_Group_Name", GetType(String))
        name.Caption = "Hunt Group Name"
        name.SetColumnRequired(True)
        group.Rows.Add(Guid.NewGuid)
        Dim member As New DataSet
        member.Tables.Add("SwitchHuntGroupMember").Columns.Add("GUID", GetType(Guid))
        member.Tables(0).Rows.Add(Guid.NewGuid)
        confSet.MLHG.PilotData = pilot
        confSet.MLHG.MemberData = member
        confSet.MLHG.Data = member
        Dim messages As New List(Of String)
        Dim shown As CAIRS.DisplayMessage.MessageBoxShownEventHandler = Sub(args) messages.Add(args.Message)
        AddHandler CAIRS.DisplayMessage.MessageBoxShown, shown
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using details As New CAIRS.FrmConfSetDetailsNew(Nothing, Guid.Empty, Unique.DTO.Table.Switch.SwitchType.EWSD, ConfigurationType.MultiLineHuntPrimary)
                GetType(CAIRS.FrmConfSetDetailsNew).GetField("confSet", Flags).SetValue(details, confSet)
                GetType(CAIRS.FrmGenericEditDetails).GetField("m_isLoaded", Flags).SetValue(details, True)

                Assert.False(details.SaveDetails())

                Assert.Contains(messages, Function(m) m IsNot Nothing AndAlso m.Contains("Hunt Group Name is a required field in the multiline hunt group properties"))
                Assert.True(confSet.IsNew)
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            RemoveHandler CAIRS.DisplayMessage.MessageBoxShown, shown
        End Try
    End Sub

    ''' <summary>
    ''' A new set converted to a hunt group member (Convert.MultilineHuntGroupMember) with its hunt group chosen passes the
    ''' set's check: its member row's Member, the set's own line, is filled from the set as the group saves (MLHG.Save).
    ''' </summary>
    <Fact>
    Public Sub ANewHuntMemberWithItsGroupChosenPassesTheSetsCheck()
        Dim confSet As New CAIRS.ConfiguredSetEWSDMultiLineHunt(Guid.Empty, ConfigurationType.MultiLineHuntMember)
        GiveRecord(confSet)
        Dim member As New DataSet
        Dim rows As DataTable = member.Tables.Add("SwitchHuntGroupMember")
        rows.Columns.Add("GUID", GetType(Guid))
        rows.Columns.Add("DirectoryHuntGroupGUID", GetType(Guid)).SetColumnRequired(True)
        rows.Columns.Add("Member", GetType(Guid)).SetColumnRequired(True)
        rows.Rows.Add(Guid.NewGuid, Guid.NewGuid, DBNull.Value)
        confSet.MLHG.MemberData = member

        Dim errors As CAIRS.ConfiguredSetDevice.HasErrorInfo = confSet.HasErrors

        Assert.False(errors.HasErrors, errors.CreateErrorText())
    End Sub

End Class
