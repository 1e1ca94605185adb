Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' A speed dial group made in the set window (FrmSetManagementNew opened for the group, as the
''' switch's Add Group opens it): its device pane, the keys its details form saves the set with,
''' and a reopened set that nobody changed.
''' </summary>
Public Class SpeedDialGroupWindowTests

    Private Shared Function Message(name As String) As String
        Dim messages As Type = GetType(CAIRS.ConfiguredSetEWSD).Assembly.GetType("CAIRS.My.Resources.Messages")
        Return CStr(messages.GetProperty(name, BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing))
    End Function

    ''' <summary>confSet_DeviceLoaded's first step hands the device grid to the set, before the group's handlers and LoadButtons.</summary>
    <Fact>
    Public Sub TheGroupsDevicePaneTakesItsPortAndClassOfServiceCaptions()
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("ConfiguredSetDevice")
        For Each name In {"GUID", "PortGUID", "ClassOfServiceGUID", "COSNameGUID", "ClassOfRestrictionGUID", "CORNameGUID"}
            t.Columns.Add(name, GetType(Guid))
        Next
        t.Rows.Add(Guid.NewGuid)
        Using amc As New CAIRS.AddModifyDisplayControl
            amc.Initialize(ds, 0, False)
            Dim confSet As New CAIRS.ConfiguredSetEWSDSpeedDialGroup()
            confSet.SetSwitchSpecificFieldNames(amc.TheGrid, Nothing)

            Dim band = amc.TheGrid.DisplayLayout.Bands(0)
            Assert.Equal(Message("SwitchPortName_EWSD"), band.Columns("PortGUID").Header.Caption)
            Assert.Equal(Message("SwitchClassOfServiceName_EWSD"), band.Columns("ClassOfServiceGUID").Header.Caption)
        End Using
    End Sub

    ''' <summary>The window is opened with the group's actions; its details hold the set's record and save it with the set's keys.</summary>
    <Fact>
    Public Sub TheDetailsOfAGroupsWindowSaveTheSetWithTheSetsKeys()
        Dim ctor = GetType(CAIRS.FrmSetManagementNew).GetConstructors(BindingFlags.Instance Or BindingFlags.NonPublic).Single(Function(c) c.GetParameters().Length = 6)
        Using frm = DirectCast(ctor.Invoke({Nothing, New Unique.CAIRS.Common.ActionSetBase(New Unique.CAIRS.Common.Actions.SpeedDialGroupManagement), Guid.NewGuid, Unique.DTO.Table.Switch.SwitchType.EWSD, SetManagementDerived.ConfigurationType.SpeedDialGroup, False}), CAIRS.FrmSetManagementNew)
            Using details = DirectCast(GetType(CAIRS.FrmSetManagementNew).GetMethod("CreateDetailsForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing), CAIRS.FrmGenericEditDetails)
                Dim saveKey As MethodInfo = GetType(CAIRS.FrmGenericEditDetails).GetMethod("SaveDetails_ReturnSaveActionKey", BindingFlags.Instance Or BindingFlags.NonPublic)

                Assert.Equal("ConfiguredSetDevice.INSERT", saveKey.Invoke(details, {"ConfiguredSetDevice.INSERT.BEGIN"}))
                Assert.Equal("ConfiguredSetDevice.UPDATE", saveKey.Invoke(details, {"ConfiguredSetDevice.SELECT"}))
            End Using
        End Using
    End Sub

    ''' <summary>An existing set fills its specialized switch fields as its buttons load (LoadButtonsCompleted); that is no change of the set.</summary>
    <Fact>
    Public Sub AReopenedSetThatNobodyChangedHasNoChanges()
        Dim confSet As New CAIRS.ConfiguredSetEWSDSpeedDialGroup()
        GetType(CAIRS.ConfiguredSetDevice).GetProperty("SetRecord").SetValue(confSet, New DataSet)
        GetType(CAIRS.ConfiguredSetDevice).GetMethod("CreateSpecializedSwitchFieldTable", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(confSet, Nothing)
        confSet.SetSpecialSwitchField(SpecializedSwitchFields.Fields.Button, String.Empty)
        confSet.SetSpecialSwitchField(SpecializedSwitchFields.Fields.CurrentPort, String.Empty)

        Assert.False(confSet.HasChanges)
    End Sub

    ''' <summary>
    ''' A saved group whose member is deleted in the same window (SPD.DeleteMember deletes its row): the set has changes,
    ''' so the window's save sends the set's Save, which sends the group's.
    ''' </summary>
    <Fact>
    Public Sub AMemberDeletedFromASavedGroupIsAChangeOfTheSet()
        Dim confSet As New CAIRS.ConfiguredSetEWSDSpeedDialGroup(Guid.NewGuid)
        GetType(CAIRS.ConfiguredSetDevice).GetProperty("SetRecord").SetValue(confSet, New DataSet)
        ' The group and its members as they stand after the save.
        Dim group As New DataSet
        group.Tables.Add(confSet.SPD.SpdGrpSchema.TableName).Columns.Add("GUID", GetType(Guid))
        group.Tables(0).Rows.Add(Guid.NewGuid)
        Dim members As New DataSet
        members.Tables.Add(confSet.SPD.SpdMemSchema.TableName).Columns.Add("GUID", GetType(Guid))
        members.Tables(0).Rows.Add(Guid.NewGuid)
        group.AcceptChanges()
        members.AcceptChanges()
        confSet.SPD.Group = group
        confSet.SPD.Members = members
        Assert.False(confSet.HasChanges)

        members.Tables(0).Rows(0).Delete()

        Assert.True(confSet.HasChanges)
    End Sub

    ''' <summary>
    ''' A member that a saved group loaded with (the group's SpdMembersLoaded, as its SELECT answers) is edited in the
    ''' window: its grid cell takes the new number.
    ''' </summary>
    <Fact>
    Public Sub AMemberTheGroupLoadedWithTakesAnEdit()
        Dim confSet As New CAIRS.ConfiguredSetEWSDSpeedDialGroup(Guid.NewGuid)
        Dim members As New DataSet
        Dim t As DataTable = members.Tables.Add(confSet.SPD.SpdMemSchema.TableName)
        t.Columns.Add("GUID", GetType(Guid))
        t.Columns.Add("Number", GetType(String))
        t.Rows.Add(Guid.NewGuid, "4100")
        members.AcceptChanges()
        Dim loaded As New Unique.Utilities.ModelState("SpeedDialGroupMember.SELECT")
        loaded.HashTable("DataSet") = members
        GetType(CAIRS.SpeedDialGroupManagment).GetMethod("SpdMembersLoaded", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(confSet.SPD, {Nothing, loaded})

        t.Rows(0)("Number") = "4200"

        Assert.Equal("4200", t.Rows(0)("Number"))
    End Sub

End Class
