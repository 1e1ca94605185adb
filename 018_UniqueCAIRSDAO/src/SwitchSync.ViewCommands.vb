' Builds the SELECT commands that the SwitchSync data access class uses to read a sync schedule,
' one system setting, and a group of database views about directory numbers, ports, sets, devices,
' hunt groups and key features. Every method follows the same steps: it creates a schema object
' that supplies the table or view name and the column names, passes raw SQL text and filter
' expressions to a new DAOHelper.DAOCommandBuilder in order, and returns the result of
' BuildDbCommand(True) without running it. The caller executes the command and reads the rows.
' These methods keep no state between calls, because each one creates its own schema objects and
' builder, so they can be called in any order.
Imports Unique.CAIRS.Common
Imports Unique.Utilities.EnumUtilities
Imports Unique.CAIRS.Common.XMLSnapshot


Partial Public Class SwitchSync
    Implements IDAOHandler

#Region " Numbering Plan Schedule Related "


#Region " Schedule "
    ''' <summary>Get the schedule command based on ScheduleGUID</summary>
    Private Function GetScheduleCommand(ByVal doHelper As DAOHelper, ByVal syncScheduleGUID As Guid) As Data.Common.DbCommand
        ' The schema object is used only for its table name and the name of its GUID column.
        Dim tblSchedule As New Schema.SwitchSyncSchedule
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ' The builder appends each fragment in the order of the Add calls, so the WHERE keyword
        ' has to be added before the first expression.
        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ' SELECT * returns every column of the schedule table, so a caller that reads by column
        ' name gets whatever columns the table has when the query runs.
        ocb.AddRawSQLText("SELECT * FROM " & tblSchedule.TableName)
        ocb.AddRawSQLText(" WHERE ")
        ' The GUID is passed to AddSQLExpression together with its DbType instead of being joined
        ' into the text through AddRawSQLText. A GUID that matches no row gives an empty result
        ' when the command runs.
        ocb.AddSQLExpression(tblSchedule.Fn(Schema.SwitchSyncSchedule.Fields.GUID, False), "=", syncScheduleGUID, DbType.Guid)

        command = ocb.BuildDbCommand(True)

        Return command
    End Function
#End Region

#End Region

#Region " System Settings table related "
    ''' <summary>Get the SystemSetting entry based on the SettingName - currently just for the DeleteDate in SwitchSync </summary>
    Private Function GetDeleteDate_SystemSettingsCommand(ByVal doHelper As DAOHelper, ByVal settingName As String) As Data.Common.DbCommand
        Dim tblSystemSettings As New Schema.SystemSettings
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ' Like the schedule query, this one uses the schema's TableName, while every view query
        ' below uses ViewName.
        ocb.AddRawSQLText("SELECT * From " & tblSystemSettings.TableName)
        ocb.AddRawSQLText(" WHERE ")

        ' The setting name comes from the caller and is matched with an exact "=" and no wildcard,
        ' so a name spelled differently from the stored one finds no row.
        ocb.AddSQLExpression(tblSystemSettings.Fn(Schema.SystemSettings.Fields.Setting_Name, False), "=", settingName, DbType.String)

        command = ocb.BuildDbCommand(True)

        Return command
    End Function



#End Region

#Region " View: Number Plan Assigned "
    ''' <summary> Get the numbers assigned in a set </summary>
    Private Function GetDirectoryNumberAssigned_NumberPlanListingGUIDCommand(ByVal doHelper As DAOHelper, ByVal numberPlanListingGUID As Guid) As Data.Common.DbCommand
        Dim tblNumberPlanAssigned As New Schema.View.DirectoryNumberAssigned
        ' tblNumberPlanLayout is a DirectoryLine schema that only names the filter columns. The
        ' FROM clause names the DirectoryNumberAssigned view, so the view has to expose columns
        ' under the names that Fn returns for DirectoryLine.
        Dim tblNumberPlanLayout As New Schema.DirectoryLine
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblNumberPlanAssigned.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' The first condition keeps only the view rows that belong to the given number plan
        ' listing.
        ocb.AddSQLExpression(tblNumberPlanLayout.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False), "=", numberPlanListingGUID, DbType.Guid)
        ' Each later condition is wrapped in " AND (" and ")", so the finished text reads WHERE
        ' <listing condition> AND (<SetButtonGUID condition>).
        ocb.AddRawSQLText(" AND (")
        ' This condition pairs the " IS " operator with DBNull.Value instead of using "=", so it
        ' selects rows whose SetButtonGUID holds no value rather than comparing against a value.
        ocb.AddSQLExpression(tblNumberPlanLayout.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, False), " IS ", DBNull.Value, DbType.Guid)
        ocb.AddRawSQLText(")")

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary> Get the numbers assigned in a set </summary>
    Private Function GetDirectoryNumberAssigned_SetGUIDCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid) As Data.Common.DbCommand
        Dim tblNumberPlanAssigned As New Schema.View.DirectoryNumberAssigned
        Dim tblNumberPlanLayout As New Schema.DirectoryLine
        ' A third schema, SetButton, supplies the SetGUID column name. The view must therefore
        ' carry both the SetButton set column and the DirectoryLine SetButtonGUID column under the
        ' names Fn returns.
        Dim tblSetButton As New Schema.SetButton
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblNumberPlanAssigned.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' This query has the same shape as the listing-based query above. Only the first condition
        ' differs: it filters on the SetButton's SetGUID instead of NumberPlanListingGUID.
        ocb.AddSQLExpression(tblSetButton.Fn(Schema.SetButton.Fields.SetGUID, False), "=", setGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ' As in the listing version, only rows with no SetButtonGUID pass, and this test is
        ' combined with the set filter by AND.
        ocb.AddSQLExpression(tblNumberPlanLayout.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, False), " IS ", DBNull.Value, DbType.Guid)
        ocb.AddRawSQLText(")")


        command = ocb.BuildDbCommand(True)

        Return command
    End Function
#End Region

#Region " View: Number Plan Available "
    ''' <summary> Get all the NumberPlanRecords applicable to this switch and directory number </summary>
    Private Function GetDirectoryNumberAvailableBySwitchList_SwitchGUID_DirNumberCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal dirNumber As String) As Data.Common.DbCommand
        Dim tblNumberPlanAvailable As New Schema.View.DirectoryNumberAvailableBySwitch
        Dim tblNumberPlanSwitchAssociation As New Schema.NumberPlanSwitchAssociation
        ' The view supplies the FROM name. The association schema and the listing schema supply
        ' the names of the switch column and the directory number column that the view is filtered
        ' on.
        Dim tblNumberPlanListing As New Schema.NumberPlanListing
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblNumberPlanAvailable.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' Both conditions must hold. For example, switch S with number "4100" returns only the
        ' view rows for S whose Directory_Number is exactly "4100".
        ocb.AddSQLExpression(tblNumberPlanSwitchAssociation.Fn(Schema.NumberPlanSwitchAssociation.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ' dirNumber is bound as DbType.String and compared with "=", so "04100" and "4100" count
        ' as different numbers.
        ocb.AddSQLExpression(tblNumberPlanListing.Fn(Schema.NumberPlanListing.Fields.Directory_Number, False), "=", dirNumber, DbType.String)
        ocb.AddRawSQLText(")")

        command = ocb.BuildDbCommand(True)

        Return command
    End Function
#End Region

#Region " View: Number Plan By Switch "
    ''' <summary> Get all the NumberPlanSwitch entry for the specified numberPlanListingGUID </summary>
    Private Function GetDirectoryNumberBySwitchList_NumberPlanGUIDCommand(ByVal doHelper As DAOHelper, ByVal numberPlanListingGUID As Guid) As Data.Common.DbCommand
        Dim tblNumberPlanBySwitch As New Schema.View.DirectoryNumberBySwitch
        ' The listing schema supplies only the GUID column name that is used against the view.
        Dim tblNumberPlanListing As New Schema.NumberPlanListing
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblNumberPlanBySwitch.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' There is only one condition, so every view row that carries this listing GUID is
        ' returned, with no further narrowing.
        ocb.AddSQLExpression(tblNumberPlanListing.Fn(Schema.NumberPlanListing.Fields.GUID, False), "=", numberPlanListingGUID, DbType.Guid)

        command = ocb.BuildDbCommand(True)

        Return command
    End Function
#End Region

#Region " View: NumberPlanListingGetDeletebySwitch "
    ''' <summary> Get the NumberPlanListing entries for the specified switch and directory number </summary>
    Private Function GetNumberPlanListingBySwitch_SwitchGUID_DirNumberCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal dirNumber As String) As Data.Common.DbCommand
        Dim tblNumberPlanBySwitch As New Schema.View.NumberPlanListingBySwitch
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblNumberPlanBySwitch.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' Unlike the earlier view queries, these column names come from the view's own schema
        ' through the one-argument Fn call.
        ocb.AddSQLExpression(tblNumberPlanBySwitch.Fn(Schema.View.NumberPlanListingBySwitch.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ' The directory number is the second condition and is wrapped in parentheses after AND.
        ocb.AddSQLExpression(tblNumberPlanBySwitch.Fn(Schema.View.NumberPlanListingBySwitch.Fields.Directory_Number), "=", dirNumber, DbType.String)
        ocb.AddRawSQLText(")")

        command = ocb.BuildDbCommand(True)

        Return command
    End Function
#End Region

#Region " View: Ports By Switch "
    ''' <summary>
    ''' Builds a PortsBySwitch view query for one switch and an exact port name. Unlike the
    ''' set-device queries further down, an empty portName does not become an IS NULL test here; it
    ''' goes to "=" like any other string.
    ''' </summary>
    Private Function GetPortsBySwitch_SwitchGUID_portNameCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal portName As String) As Data.Common.DbCommand
        Dim tblPortsBySwitch As New Schema.View.PortsBySwitch
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblPortsBySwitch.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblPortsBySwitch.Fn(Schema.View.PortsBySwitch.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ocb.AddSQLExpression(tblPortsBySwitch.Fn(Schema.View.PortsBySwitch.Fields.Port_Name), "=", portName, DbType.String)
        ocb.AddRawSQLText(")")

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

#End Region

#Region " View: SetCatagory / SetTempDefinition "
    ''' <summary> Get all the allowable setCategory (from/to) based on the sourceCategory and the set template for the specified switch </summary>
    Private Function GetViewSetTypeInSetTemplate_SwitchGUID_SetCategoryCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal SetCategory As Byte) As Data.Common.DbCommand
        Dim tblSetTypesInSetTemplate As New Schema.View.SetTypesInSetTemplate
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSetTypesInSetTemplate.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' Both filters use the view's own columns: the switch GUID first, then the category.
        ocb.AddSQLExpression(tblSetTypesInSetTemplate.Fn(Schema.View.SetTypesInSetTemplate.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ' SetCategory is bound as DbType.Byte. For example, category 3 matches only the rows of
        ' that switch whose Set_Category is 3.
        ocb.AddSQLExpression(tblSetTypesInSetTemplate.Fn(Schema.View.SetTypesInSetTemplate.Fields.Set_Category), "=", CByte(SetCategory), DbType.Byte)
        ocb.AddRawSQLText(" )")

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

#End Region

#Region " View: Intercom Group by set "
    ''' <summary>
    ''' Selects the intercom group rows whose GUID column equals the given set GUID. The rows are
    ''' ordered by Button_Number, so they come back in button order, for example 1, 2, 5, rather
    ''' than in storage order.
    ''' </summary>
    Private Function GetViewIntercomGroupsBySet_GUIDCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid) As Data.Common.DbCommand
        Dim tblIntercomGroupsBySet As New Schema.View.IntercomGroupsBySet
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblIntercomGroupsBySet.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblIntercomGroupsBySet.Fn(Schema.View.IntercomGroupsBySet.Fields.GUID), "=", setGUID, DbType.Guid)
        ' ORDER BY follows the single condition directly, with no AND. It must stay the last
        ' fragment added before BuildDbCommand, because any condition appended after it would
        ' produce invalid SQL.
        ocb.AddRawSQLText(" ORDER BY " & tblIntercomGroupsBySet.Fn(Schema.View.IntercomGroupsBySet.Fields.Button_Number))
        command = ocb.BuildDbCommand(True)

        Return command
    End Function


#End Region

#Region " View: FKMFeatureManufacturer "
    ''' <summary>
    ''' Finds feature mapping rows for one switch type and one manufacturer feature name. The switch
    ''' type is an Int16 bound as DbType.Int16, and the name is matched exactly.
    ''' </summary>
    Private Function GetFkmFeatureManufacturerView_SwitchType_ManufacturerFeatureNameCommand(ByVal doHelper As DAOHelper, ByVal SwitchType As Int16, ByVal ManufacturerFeatureName As String) As Data.Common.DbCommand
        Dim tblFkmFeatureManufacturer As New Schema.View.FkmFeatureManufacturer
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblFkmFeatureManufacturer.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblFkmFeatureManufacturer.Fn(Schema.View.FkmFeatureManufacturer.Fields.Switch_Type), "=", SwitchType, DbType.Int16)
        ocb.AddRawSQLText(" AND (")
        ocb.AddSQLExpression(tblFkmFeatureManufacturer.Fn(Schema.View.FkmFeatureManufacturer.Fields.Manufacturer_Feature_Name), "=", ManufacturerFeatureName, DbType.String)
        ocb.AddRawSQLText(")")

        command = ocb.BuildDbCommand(True)
        Return command

    End Function

#End Region

#Region "View: Office Hunt Group key "

    ''' <summary>
    ''' Filters the OfficeHuntGroupMemberView only by NumberDirectoryLineGUID, so every member row
    ''' linked to that directory line is returned.
    ''' </summary>
    Private Function GetOfficeHuntGroupMemberView_DirectoryLineGUIDCommand(ByVal doHelper As DAOHelper, ByVal directoryLineGUID As Guid) As Data.Common.DbCommand
        Dim tblOfficeHuntGroupMemberView As New Schema.View.OfficeHuntGroupMemberView
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblOfficeHuntGroupMemberView.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblOfficeHuntGroupMemberView.Fn(Schema.View.OfficeHuntGroupMemberView.Fields.NumberDirectoryLineGUID), "=", directoryLineGUID, DbType.Guid)

        command = ocb.BuildDbCommand(True)
        Return command

    End Function

#End Region

#Region " View: SwitchSyncSetDeviceButtonList "

    ''' <summary>
    ''' Returns the device button rows of one set. The second condition limits them to rows whose
    ''' ButtonCount is above 1.
    ''' </summary>
    Private Function GetSwitchSyncSetDeviceButtonList_SetGUIDCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid) As Data.Common.DbCommand
        Dim tblSwitchSyncSetDeviceButtonList As New Schema.View.SwitchSyncSetDeviceButtonList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncSetDeviceButtonList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblSwitchSyncSetDeviceButtonList.Fn(Schema.View.SwitchSyncSetDeviceButtonList.Fields.SetGUID), "=", setGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ' The operator is ">" rather than "=", so a count of 1 is left out and a count of 2 or
        ' more passes. The bound is given as the text "1" with DbType.Byte.
        ocb.AddSQLExpression(tblSwitchSyncSetDeviceButtonList.Fn(Schema.View.SwitchSyncSetDeviceButtonList.Fields.ButtonCount), ">", "1", DbType.Byte)
        ocb.AddRawSQLText(")")
        command = ocb.BuildDbCommand(True)
        Return command
    End Function

#End Region

#Region " View: SwitchSyncNSetDeviceList "

    ''' <summary> Get all members of the SwitchSyncNSetDeviceList with empty GUID - blank page </summary>
    Private Function GetSwitchSyncNSetDeviceList_BlankCommand(ByVal doHelper As DAOHelper) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' The comparison value is fixed at Guid.Empty, so the method takes no key from the caller
        ' and always builds the same command.
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.dirGUID), "=", Guid.Empty, DbType.Guid)

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary> Get all members of the SwitchSyncNSetDeviceList with directory GUID </summary>
    Private Function GetSwitchSyncNSetDeviceList_DirGUIDCommand(ByVal doHelper As DAOHelper, ByVal dirGUID As Guid) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' This uses the same view and column as the blank query above, but the dirGUID comes from
        ' the caller.
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.dirGUID), "=", dirGUID, DbType.Guid)

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary> Get all the members of SwitchSyncNSetDeviceList for the specified Set GUID </summary>
    Private Function GetSwitchSyncNSetDeviceList_SetGUIDCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' Visual Basic names are not case-sensitive, so Fields.setGUID here and Fields.SetGUID
        ' further down refer to the same member.
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.setGUID), "=", setGUID, DbType.Guid)

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary>
    ''' Lists every set device row for a switch, sorted first by port name, then by directory
    ''' number, card type, button number and device category. For example, two rows with the same
    ''' port and number are ordered by card type, and then by button.
    ''' </summary>
    Private Function GetSwitchSyncNSetDeviceList_SwitchCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        ' The first sort column follows ORDER BY, and each later column must start with ", ".
        ' Changing the order of these appends changes the sort priority.
        ocb.AddRawSQLText(" ORDER BY " & tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name))
        ocb.AddRawSQLText(", " & tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number))
        ocb.AddRawSQLText(", " & tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.CardType))
        ocb.AddRawSQLText(", " & tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Button_Number))
        ocb.AddRawSQLText(", " & tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DeviceCategory))

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary> Get all set member based on the directory number and portName </summary>
    Private Function GetSetDeviceList_SwitchGUID_DirectoryNumber_PortNameCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal directoryNumber As String, ByVal portName As String) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ' The directory number must match exactly before the port test is added.
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number), "=", directoryNumber, DbType.String)
        ocb.AddRawSQLText(" )")
        ' In Visual Basic, comparing a String with "" using "=" is also True when the string is
        ' Nothing. Both an empty portName and a null portName therefore take the IS NULL branch,
        ' and no null value reaches AddSQLExpression.
        If portName = "" Then
            ocb.AddRawSQLText(" AND (")
            ' The IS NULL test is written as raw text because there is no value to bind. The
            ' column name from Fn is joined directly into the SQL.
            ocb.AddRawSQLText(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name) & " IS NULL ")
            ocb.AddRawSQLText(")")
        Else
            ocb.AddRawSQLText(" AND (")
            ' A non-empty port name is bound as a string and matched exactly.
            ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name), "=", portName, DbType.String)
            ocb.AddRawSQLText(" )")

        End If

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary> Get all set member based on the portName </summary>
    Private Function GetSetDeviceList_SwitchGUID_PortNameCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal portName As String) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        ' There is no directory number filter, so this returns all rows on the switch for that
        ' port. When portName is empty or Nothing, it returns the rows with no port name.
        If portName = "" Then
            ocb.AddRawSQLText(" AND (")
            ocb.AddRawSQLText(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name) & " IS NULL ")
            ocb.AddRawSQLText(")")
        Else
            ocb.AddRawSQLText(" AND (")
            ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name), "=", portName, DbType.String)
            ocb.AddRawSQLText(")")
        End If
        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary>
    ''' Returns set device rows for a switch and an exact directory number on any port. No port test
    ''' is added, so rows both with and without a Port_Name match.
    ''' </summary>
    Private Function GetSetDeviceList_SwitchGUID_DirectoryNumberCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal directoryNumber As String) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number), "=", directoryNumber, DbType.String)
        ocb.AddRawSQLText(")")

        command = ocb.BuildDbCommand(True)

        Return command
    End Function
    ''' <summary> Get all the set member based on portname, dirNumber, ButtonNumber, cardType </summary>
    Private Function GetSetDeviceList_SwitchGUID_PortName_DirectoryNumber_ButtonNumber_CardTypeCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal directoryNumber As String, ByVal portName As String, ByVal buttonNumber As Byte, ByVal cardType As Integer) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        'empty port name sets will have a zero-length port name
        If portName = "" Then
            ocb.AddRawSQLText(" AND (")
            ocb.AddRawSQLText(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name) & " IS NULL ")
            ocb.AddRawSQLText(")")
        Else
            ocb.AddRawSQLText(" AND (")
            ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name), "=", portName, DbType.String)
            ocb.AddRawSQLText(")")
        End If
        ' The directory number, button number and card type conditions follow the port test, each
        ' in its own AND group. For example, switch S, port "", number "4100", button 2 and card
        ' type 7 give WHERE SwitchGUID = S AND (Port_Name IS NULL ) AND (Directory_Number = 4100)
        ' AND (Button_Number = 2) AND (CardType = 7).
        ocb.AddRawSQLText(" AND (")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Directory_Number), "=", directoryNumber, DbType.String)
        ocb.AddRawSQLText(")")
        ocb.AddRawSQLText(" AND (")
        ' buttonNumber is a Byte, so it is limited to 0 to 255, and it is bound as DbType.Byte.
        ' cardType is an Integer bound as DbType.Int32.
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Button_Number), "=", buttonNumber, DbType.Byte)
        ocb.AddRawSQLText(")")
        ocb.AddRawSQLText(" AND (")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.CardType), "=", cardType, DbType.Int32)
        ocb.AddRawSQLText(")")
        ' Ordering by DeviceCategory groups the several device rows of one button and card type by
        ' their category.
        ocb.AddRawSQLText(" ORDER BY " & tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DeviceCategory))

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary>
    ''' Returns the device rows of one set on a single button, sorted by DeviceCategory. No switch
    ''' or port test is added; the set GUID and the button number are the only filters.
    ''' </summary>
    Private Function GetSetDeviceList_SetGUID_ButtonNumberCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid, ByVal buttonNumber As Byte) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SetGUID), "=", setGUID, DbType.Guid)
        ocb.AddRawSQLText(" AND (")
        ' The button number is the second condition and is bound as a Byte, just as in the
        ' switch-based variants.
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Button_Number), "=", buttonNumber, DbType.Byte)
        ocb.AddRawSQLText(")")
        ocb.AddRawSQLText(" ORDER BY " & tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DeviceCategory))

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary> Get all the set member based on portname, ButtonNumber, cardType </summary>
    Private Function GetSetDeviceList_SwitchGUID_PortName_ButtonNumber_CardTypeCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal portName As String, ByVal buttonNumber As Byte, ByVal cardType As Integer) As Data.Common.DbCommand
        Dim tblSwitchSyncNSetDeviceList As New Schema.View.SwitchSyncNSetDeviceList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncNSetDeviceList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' This matches the directory number variant above without the Directory_Number condition,
        ' so rows for any number on that port, button and card type match.
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        'empty port name sets will have a zero-length port name
        If portName = "" Then
            ocb.AddRawSQLText(" AND (")
            ocb.AddRawSQLText(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name) & " IS NULL ")
            ocb.AddRawSQLText(")")
        Else
            ocb.AddRawSQLText(" AND (")
            ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Port_Name), "=", portName, DbType.String)
            ocb.AddRawSQLText(")")
        End If
        ' The button and card type filters use the same Byte and Int32 bindings as the directory
        ' number variant.
        ocb.AddRawSQLText(" AND (")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.Button_Number), "=", buttonNumber, DbType.Byte)
        ocb.AddRawSQLText(")")
        ocb.AddRawSQLText(" AND (")
        ocb.AddSQLExpression(tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.CardType), "=", cardType, DbType.Int32)
        ocb.AddRawSQLText(")")
        ' As in the other button queries, the rows come back grouped by DeviceCategory.
        ocb.AddRawSQLText(" ORDER BY " & tblSwitchSyncNSetDeviceList.Fn(Schema.View.SwitchSyncNSetDeviceList.Fields.DeviceCategory))

        command = ocb.BuildDbCommand(True)

        Return command
    End Function


#End Region


#Region " View: SwitchSyncHuntGroupList "


    ''' <summary> Get all members of the SwitchSyncHuntGroupList with empty GUID - blank page </summary>
    Private Function GetSwitchSyncHuntGroupList_BlankCommand(ByVal doHelper As DAOHelper) As Data.Common.DbCommand
        Dim tblSwitchSyncHuntGroupList As New Schema.View.SwitchSyncHuntGroupList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncHuntGroupList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ' The filter is on SyncCoverageGroupGUID with the fixed value Guid.Empty, so, like the
        ' blank device list query, this method always builds the same command and takes no key
        ' from the caller.
        ocb.AddSQLExpression(tblSwitchSyncHuntGroupList.Fn(Schema.View.SwitchSyncHuntGroupList.Fields.SyncCoverageGroupGUID), "=", Guid.Empty, DbType.Guid)

        command = ocb.BuildDbCommand(True)

        Return command
    End Function

    ''' <summary>
    ''' Returns all hunt group rows for a switch. They are ordered by HuntGroupMemberList and then
    ''' by SyncCoverageGroupName, so rows that share a member list come back sorted by group name.
    ''' </summary>
    Private Function GetSwitchSyncHuntGroupList_SwitchCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As Data.Common.DbCommand
        Dim tblSwitchSyncHuntGroupList As New Schema.View.SwitchSyncHuntGroupList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblSwitchSyncHuntGroupList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblSwitchSyncHuntGroupList.Fn(Schema.View.SwitchSyncHuntGroupList.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        ocb.AddRawSQLText(" ORDER BY " & tblSwitchSyncHuntGroupList.Fn(Schema.View.SwitchSyncHuntGroupList.Fields.HuntGroupMemberList))
        ' The second sort column is added with a leading ", " after the ORDER BY fragment, and it
        ' only breaks ties on the first column.
        ocb.AddRawSQLText(", " & tblSwitchSyncHuntGroupList.Fn(Schema.View.SwitchSyncHuntGroupList.Fields.SyncCoverageGroupName))

        command = ocb.BuildDbCommand(True)

        Return command

    End Function

#End Region

#Region " View: SwitchSyncKeyFeatureList "
    ''' <summary> Get all keys by switch 3rd Normal Form </summary>
    Private Function GetCairsKeyFeature_SwitchCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As Data.Common.DbCommand
        ' The view schema object supplies the view name, the SwitchGUID column name and the sort
        ' column name.
        Dim tblCairsFeatureList As New Schema.View.SwitchSyncKeyFeatureList
        Dim command As Data.Common.DbCommand
        Dim ocb As DAOHelper.DAOCommandBuilder

        ocb = New DAOHelper.DAOCommandBuilder(doHelper)
        ocb.AddRawSQLText("SELECT * From " & tblCairsFeatureList.ViewName)
        ocb.AddRawSQLText(" WHERE ")
        ocb.AddSQLExpression(tblCairsFeatureList.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        ' Sorting by Manufacturer_Feature_Name keeps the rows that share a feature name next to
        ' each other for the switch.
        ocb.AddRawSQLText(" ORDER BY " & tblCairsFeatureList.Fn(Schema.View.SwitchSyncKeyFeatureList.Fields.Manufacturer_Feature_Name))

        command = ocb.BuildDbCommand(True)

        Return command
    End Function
#End Region

End Class
