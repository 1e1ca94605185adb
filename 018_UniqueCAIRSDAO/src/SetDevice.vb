' Serves set-device requests that arrive by action key: a picklist of set types for one switch
' type, the set types available on the switches tied to a user's profiles, deletion of a set type
' with its dependent rows, and a full read of one set type. Each operation creates its own
' DAOHelper, builds a command with DAOCommandBuilder from schema table and field names, runs it,
' and returns its result through the ModelState hash table under "DataSet" or "ReturnValue".
' Several handlers catch errors into ModelState.Exception; the full-read path throws them instead.
' The full read runs in a fixed order: the set row through the privilege-aware display builder,
' its physical buttons, the link row for the set type and switch type, that link's virtual
' buttons, and then the features of those virtual buttons.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.IO
Imports Unique.DTO.Table.SwitchFeatureCode
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

''' <summary>
''' Has no fields, so each call works only from its arguments and the ModelState hash table, and
''' calls share no state.
''' </summary>
Public Class SetDevice : Implements IDAOHandler

#Region "Show Device List"

''' <summary>
''' An action key that matches no Case leaves modelState untouched, with no DataSet and no Exception
''' set. "SetDevice.SELECT" goes to the private ModelState overload of Do_Select, not the public
''' one.
''' </summary>
Public Sub ProcessRequest(p_modelState As ModelState, p_privileges As Privileges) Implements IDAOHandler.ProcessRequest
    Select Case p_modelState.ActionKey
        Case "SetDevice.LIST.DropDown"
            Do_Picklist(p_modelState)
        Case "SetDevice.SELECT"
            Do_Select(p_modelState, p_privileges)
        Case "SetDevice.LIST"
            Do_List(p_modelState, p_privileges)
        Case "SetDevice.DELETE"
            Do_DeleteSetType(p_modelState)
        Case "SetDevice.SELECT.FULL"
            Do_SelectFull(p_modelState, p_privileges)
    End Select
End Sub

''' <summary>
''' The switch type comes from the "SwitchType" entry when that key exists; otherwise it is looked
''' up from "SwitchGUID" through Switch.GetMySwitchType.
''' </summary>
Private Sub Do_Picklist(modState As ModelState)
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim switchType As Integer
    If modState.HashTable.Contains("SwitchType") Then
        switchType = CInt(modState.HashTable("SwitchType"))
    Else
        switchType = (New Switch).GetMySwitchType(CType(modState.HashTable("SwitchGUID"), Guid))
    End If

    ' The command is built outside the Try, so an error while building it reaches the caller
    ' instead of modState.Exception.
    Dim cmd = GetPickListCommand(dao, switchType)

    Try
        Dim dr As DbDataReader = dao.DB.ExecuteReader(cmd)
        Dim ds As New DataSet
        ' An empty table named after the SetType schema is added first, and Load fills it through
        ' Tables(0), so consumers find the picklist under that table name.
        ds.Tables.Add((New Schema.SetType).TableName)
        ds.Tables(0).Load(dr)
        ' Hashtable.Add throws if "DataSet" is already present; the Catch below then stores that
        ' error as the exception.
        modState.HashTable.Add("DataSet", ds)

    Catch ex As Exception
        modState.Exception = ex
    End Try
End Sub

''' <summary>
''' Inner joins SetType to its switch-type link rows and to SetTypeImage, so a set type shows up
''' only if it has both a link for this switch type and an image row. A set type with two image rows
''' appears twice. The link's own Guid is aliased SetTypeBySwitchTypeGuid so it does not clash with
''' the set type's guid column in the result.
''' </summary>
Private Function GetPickListCommand(dao As DAOHelper, switchType As Integer) As System.Data.Common.DbCommand
    Dim setDeviceSetSchema As New Schema.SetType
    Dim setDeviceBySwitchTypeSchema As New Schema.SetTypeBySwitchType
    Dim setDeviceImageSchema As New Schema.SetTypeImage

    ' Build the SQL Statement 
    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("SELECT " & setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.Set_Type_Name, True) & ", ")
    builder.AddRawSQLText(setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.guid, True) & ", ")
    builder.AddRawSQLText(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.Guid, True) & " AS SetTypeBySwitchTypeGuid, ")
    builder.AddRawSQLText(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, True) & ", ")
    builder.AddRawSQLText(setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.Set_Category, True) & ", ")
    builder.AddRawSQLText(setDeviceImageSchema.Fn(Common.Schema.SetTypeImage.Fields.Set_Image, True))
    builder.AddRawSQLText(" FROM " & setDeviceSetSchema.TableName & " INNER JOIN " & setDeviceBySwitchTypeSchema.TableName & " ON ")
    builder.AddRawSQLText(setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.Guid, True) & " = ")
    builder.AddRawSQLText(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SetTypeGuid, True))
    builder.AddRawSQLText(" INNER JOIN " & setDeviceImageSchema.TableName & " ON " & setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.Guid, True) & " = ")
    builder.AddRawSQLText(setDeviceImageSchema.Fn(Common.Schema.SetTypeImage.Fields.SetTypeGuid, True))
    builder.AddRawSQLText(" WHERE " & setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, True) & " = ")
    ' The parameter takes its name from the unqualified field, and its placeholder lands right
    ' after the "= " written above.
    builder.AddSQLParameter(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, False), switchType, DbType.Int32)

    Return builder.BuildDbCommand
End Function

''' <summary>
''' Runs two queries in sequence. The first finds the switches visible to the user's profiles. Its
''' open reader is then handed to the second command builder, which turns those switches' types into
''' the filter for set types. Only the set-type table goes into the returned DataSet.
''' </summary>
Private Sub Do_List(p_modState As ModelState, privs As Privileges)
    'verifies that the user has permission to view the select devices and the selected switch
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim switchListName As String
    Dim setTypeListName As String
    Dim dsSwitchAndSetDevice As DataSet
    'SWITCH
    Try
        Dim cmd As System.Data.Common.DbCommand = GetAvailableSwitchesCommand(dao, privs)
        Dim dr As System.Data.SqlClient.SqlDataReader = dao.DB.ExecuteReader(cmd)


        switchListName = (New Schema.Switch).TableName
        setTypeListName = (New Schema.SetType).TableName

        dsSwitchAndSetDevice = New DataSet

        Dim Result As System.Data.DataTable
        ' GetAvailableSetsByTypeCommand reads every row of dr to build its OR list, so it must run
        ' before dr is closed. Closing first would leave it no rows and send it down its no-switch
        ' branch.
        Dim cmd2 As System.Data.Common.DbCommand = GetAvailableSetsByTypeCommand(dao, dr)
        dr.Close()
        Dim dr2 As System.Data.SqlClient.SqlDataReader = dao.DB.ExecuteReader(cmd2)
        ' The result table is named after the SetType schema, which is the name callers use to
        ' find it in the DataSet.
        Result = New DataTable(setTypeListName)
        Result.Load(dr2)
        dsSwitchAndSetDevice.Tables.Add(Result)

        p_modState.HashTable.Add("DataSet", dsSwitchAndSetDevice)
    Catch ex As Exception
        p_modState.Exception = ex
    End Try
End Sub

''' <summary>
''' Selects the name, type and GUID of switches joined to profile-switch association rows. DISTINCT
''' keeps one row per combination even when several association rows match. Column order matters:
''' GetAvailableSetsByTypeCommand reads the switch type as column 1.
''' </summary>
Private Function GetAvailableSwitchesCommand(doHelper As DAOHelper, privs As Privileges) As DbCommand
    Dim switchSchema As New Schema.Switch
    Dim profileSwitchSchema As New Schema.ProfileSwitchAssociation

    Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
    builder.AddRawSQLText("SELECT DISTINCT " & switchSchema.Fn(Schema.Switch.Fields.Switch_Name, True) & ", ")
    builder.AddRawSQLText(switchSchema.Fn(Schema.Switch.Fields.Switch_Type, True) & ", ")
    builder.AddRawSQLText(switchSchema.Fn(Schema.Switch.Fields.GUID, True))
    builder.AddRawSQLText(" FROM " & switchSchema.TableName & " INNER JOIN " & profileSwitchSchema.TableName)
    builder.AddRawSQLText(" ON " & switchSchema.Fn(Schema.Switch.Fields.GUID, True) & "=" & profileSwitchSchema.Fn(ProfileSwitchAssociation.Fields.ProfileGUID, True))

    Dim userGroups As Search.Group
    Dim GroupItem As String

    'This method will check that the selected profiles as per the privilege have permission to see the switch
    If privs.ProfileList.Count > 0 Then
        'add the user profiles, if applicable
        userGroups = New Search.Group(SearchOperator.Or)
        ' The unqualified field name is the search column, and the association table name is
        ' passed to each Search.Item separately.
        GroupItem = profileSwitchSchema.Fn(ProfileSwitchAssociation.Fields.ProfileGUID, False)

        ' loop through the user profiles and get the search 
        For Each prof As Unique.Framework.Security.Model.ProfilePrivileges In privs.ProfileList
            ' Each profile adds one equality test on ProfileGUID. The group is OR, so a switch
            ' matching any of the user's profiles passes; for example, two profiles give
            ' ProfileGUID = p1 OR ProfileGUID = p2.
            userGroups.AddItemToSearch(New Search.Item(GroupItem, "=", prof.ProfileGUID, DbType.Guid, profileSwitchSchema.TableName))
        Next
        builder.AddWhereClauseFromSearchGroup(userGroups)

    Else
        ' With no profiles the filter compares against Guid.Empty. The command still has a WHERE
        ' clause and does not fall back to returning every switch.
        builder.AddRawSQLText(" WHERE " & profileSwitchSchema.Fn(ProfileSwitchAssociation.Fields.ProfileGUID, True) & "=")
        builder.AddSQLParameter(profileSwitchSchema.Fn(ProfileSwitchAssociation.Fields.ProfileGUID, False), Guid.Empty, DbType.Guid)
    End If

    Return builder.BuildDbCommand


End Function

Private Function GetAvailableSetsByTypeCommand(doHelper As DAOHelper, switches As SqlClient.SqlDataReader) As DbCommand
    Dim setDeviceSetSchema As New Schema.SetType
    Dim setDeviceBySwitchTypeSchema As New Schema.SetTypeBySwitchType
    Dim setDeviceImage As New Schema.SetTypeImage

    Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
    ' Build the SQL Statement 
    builder.AddRawSQLText("SELECT " & setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.Set_Type_Name, True) & ", ")
    builder.AddRawSQLText(setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.guid, True) & ", ")
    builder.AddRawSQLText(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.Guid, True) & " AS SetTypeBySwitchTypeGuid, ")
    builder.AddRawSQLText(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, True) & ", ")
    builder.AddRawSQLText(setDeviceImage.Fn(Common.Schema.SetTypeImage.Fields.Set_Image, True))
    builder.AddRawSQLText(" FROM " & setDeviceSetSchema.TableName & " INNER JOIN " & setDeviceBySwitchTypeSchema.TableName & " ON ")
    builder.AddRawSQLText(setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.Guid, True) & " = ")
    builder.AddRawSQLText(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SetTypeGuid, True))
    builder.AddRawSQLText(" INNER JOIN " & setDeviceImage.TableName & " ON " & setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.guid, True) & " = ")
    builder.AddRawSQLText(setDeviceImage.Fn(Common.Schema.SetTypeImage.Fields.SetTypeGuid, True))
    builder.AddRawSQLText(" WHERE ")


    ' " WHERE " has already been appended, so both branches must add at least one condition for
    ' the SQL to be valid.
    If switches.HasRows Then
        Dim I As Integer = 0
        Do While switches.Read
            builder.AddRawSQLText(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, True) & " = ")
            ' The row index is appended to the parameter name so each parameter is unique
            ' (SwitchType0, SwitchType1, ...). GetValue(1) is the Switch_Type column, because of
            ' the select order in GetAvailableSwitchesCommand.
            builder.AddSQLParameter(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, False) & I.ToString, switches.GetValue(1), DbType.Int16)
            builder.AddRawSQLText(" OR ")
            I += 1
        Loop
        GetAvailableSetsByTypeCommand = builder.BuildDbCommand
        'remove the last OR
        If GetAvailableSetsByTypeCommand.CommandText.LastIndexOf("OR ") = GetAvailableSetsByTypeCommand.CommandText.Length - 3 Then
            GetAvailableSetsByTypeCommand.CommandText = GetAvailableSetsByTypeCommand.CommandText.Remove(GetAvailableSetsByTypeCommand.CommandText.LastIndexOf("OR "), 3)
        End If
    Else
        'NO Switches are selected, so no set devices should show ... the command will still execute as a result
        builder.AddRawSQLText(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, True) & " = ")
        ' Comparing against -1 keeps the WHERE clause valid while excluding every link row whose
        ' switch type is not -1.
        builder.AddSQLParameter(setDeviceBySwitchTypeSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.SwitchType, False), -1, DbType.Int16)
        GetAvailableSetsByTypeCommand = builder.BuildDbCommand
    End If
End Function

#End Region

#Region "Delete Device"

''' <summary>
''' Deletes in a fixed order: the link's virtual buttons, the set type's physical buttons, its
''' images, the single link row, and finally the set type row, so dependent rows go before the rows
''' they point to. Each delete is a separate command. If one throws, the earlier ones have already
''' run, the later ones are skipped, the error goes to modState.Exception, and "ReturnValue" is not
''' added.
''' </summary>
Private Sub Do_DeleteSetType(p_modState As ModelState)
    'This method will remove device set information
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Try
        ' Both keys are read as Object and bound as Guid parameters. A missing key yields Nothing
        ' from the hash table.
        Dim setTypeGuid As Object = p_modState.HashTable("SetTypeGuid")
        Dim SetTypeBySwitchTypeGuid As Object = p_modState.HashTable("SetTypeBySwitchTypeGuid")

        ' Virtual buttons belong to the set-type/switch-type link, so they are deleted by the link
        ' guid rather than the set type guid.
        Dim cmd As DbCommand = GetDeleteVirtualButtonCommand(dao, SetTypeBySwitchTypeGuid)
        dao.DB.ExecuteNonQuery(cmd)

        cmd = GetDeleteButtonCommand(dao, setTypeGuid)
        dao.DB.ExecuteNonQuery(cmd)

        cmd = GetDeleteImageCommand(dao, setTypeGuid)
        dao.DB.ExecuteNonQuery(cmd)

        cmd = GetDeleteSwitchCommand(dao, SetTypeBySwitchTypeGuid)
        dao.DB.ExecuteNonQuery(cmd)

        cmd = GetDeleteSetCommand(dao, setTypeGuid)
        dao.DB.ExecuteNonQuery(cmd)

        p_modState.HashTable.Add("ReturnValue", True)
    Catch ex As Exception
        p_modState.Exception = ex
    End Try
End Sub

''' <summary>
''' Removes the SetType row itself by its guid. Table and column names are bracketed in this
''' statement.
''' </summary>
Private Function GetDeleteSetCommand(dao As DAOHelper, setGuid As Object) As DbCommand
    Dim setDeviceSetSchema As New Schema.SetType
    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("DELETE FROM [" & setDeviceSetSchema.TableName)
    builder.AddRawSQLText("] WHERE [" & setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.guid, False) & "] = ")
    builder.AddSQLParameter(setDeviceSetSchema.Fn(Common.Schema.SetType.Fields.guid, False), setGuid, DbType.Guid)
    Return builder.BuildDbCommand(True)
End Function

''' <summary>
''' Removes every SetTypeImage row whose SetTypeGuid matches, whatever the switch type.
''' </summary>
Private Function GetDeleteImageCommand(dao As DAOHelper, setGuid As Object) As DbCommand
    Dim setDeviceImageSchema As New Schema.SetTypeImage
    Dim comment As String = Nothing
    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("DELETE FROM [" & setDeviceImageSchema.TableName)
    builder.AddRawSQLText("] WHERE [" & setDeviceImageSchema.Fn(Common.Schema.SetTypeImage.Fields.SetTypeGuid, False) & "] = ")
    builder.AddSQLParameter(setDeviceImageSchema.Fn(Common.Schema.SetTypeImage.Fields.SetTypeGuid, False), setGuid, DbType.Guid)
    Return builder.BuildDbCommand(True)
End Function

''' <summary>
''' Removes only the one link row named by its own Guid. Links of the same set type to other switch
''' types are not touched here.
''' </summary>
Private Function GetDeleteSwitchCommand(dao As DAOHelper, setSwitchGuid As Object) As DbCommand
    Dim setDeviceSetSwitchSchema As New Schema.SetTypeBySwitchType
    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("DELETE FROM [" & setDeviceSetSwitchSchema.TableName)
    builder.AddRawSQLText("] WHERE [" & setDeviceSetSwitchSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.Guid, False) & "] = ")
    builder.AddSQLParameter(setDeviceSetSwitchSchema.Fn(Common.Schema.SetTypeBySwitchType.Fields.Guid, False), setSwitchGuid, DbType.Guid)
    Return builder.BuildDbCommand(True)
End Function

''' <summary>
''' Removes every physical button row of the set type, across all switch types.
''' </summary>
Private Function GetDeleteButtonCommand(dao As DAOHelper, setGuid As Object) As DbCommand
    Dim setDeviceButtonSchema As New Schema.SetTypeButton
    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("DELETE FROM [" & setDeviceButtonSchema.TableName)
    builder.AddRawSQLText("] WHERE [" & setDeviceButtonSchema.Fn(Common.Schema.SetTypeButton.Fields.SetTypeGuid, False) & "] = ")
    builder.AddSQLParameter(setDeviceButtonSchema.Fn(Common.Schema.SetTypeButton.Fields.SetTypeGuid, False), setGuid, DbType.Guid)
    Return builder.BuildDbCommand(True)
End Function

''' <summary>
''' Matches on SetTypeBySwitchTypeGuid without brackets, unlike the other delete builders.
''' </summary>
Private Function GetDeleteVirtualButtonCommand(dao As DAOHelper, setBySwitchGuid As Object) As DbCommand
    Dim setDeviceVirtualButtonSchema As New Schema.SetTypeVirtualButton

    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("DELETE FROM " & setDeviceVirtualButtonSchema.TableName & " WHERE ")
    builder.AddRawSQLText(setDeviceVirtualButtonSchema.Fn(Common.Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGuid, False) & " = ")
    builder.AddSQLParameter(setDeviceVirtualButtonSchema.Fn(Common.Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGuid, False), setBySwitchGuid, DbType.Guid)
    Return builder.BuildDbCommand(True)
End Function

#End Region

#Region "Select Full"
'Selects all set device information
' 4.0.18.7 - changed structure of db tables so that setGuid is not an identifier and does not have specific info for a given switch
Private Sub Do_SelectFull(ms As ModelState, privs As Privileges)
    ' DirectCast only succeeds if "GUID" holds a boxed Guid; a string value throws
    ' InvalidCastException. There is no Try here, so any error here or in GetSetDeviceInfo
    ' propagates out of ProcessRequest.
    Dim setGuid As Guid = DirectCast(ms.HashTable("GUID"), Guid)
    Dim switchGuid As Guid = GuidHelper.ObjectToGuid(ms.HashTable("SwitchGUID"))
    Dim switchType As Integer = Switch.DoGetSwitchType(switchGuid)
    ' Assigning through the indexer replaces any existing "DataSet" entry, where Add would throw.
    ms.HashTable("DataSet") = GetSetDeviceInfo(setGuid, switchType, privs)
End Sub

''' <summary>
''' Returns the same tables GetSetDeviceInfo builds, as an array in DataSet order: the tables merged
''' from Do_GetSet, then buttons, virtual buttons and features. For example, if Do_GetSet yields one
''' table, the array has four elements.
''' </summary>
Public Function Do_Select(setGuid As Guid, switchType As Integer, privs As Privileges) As DataTable()
    Try
        Dim ds As DataSet = GetSetDeviceInfo(setGuid, switchType, privs)
        Dim results(ds.Tables.Count - 1) As DataTable
        For i As Integer = 0 To ds.Tables.Count - 1
            results(i) = ds.Tables(i)
        Next
        Return results
    Catch ex As Exception
        Throw ex
    End Try
End Function

Private Sub Do_Select(modState As ModelState, privs As Privileges)
    ' The Guid is parsed from the entry's string form, so either a Guid or its text works. A
    ' missing "GUID" throws NullReferenceException, which the Try further down does not cover.
    Dim setGuid As Guid = New Guid(modState.HashTable("GUID").ToString)

    Dim switchType As Integer
    If modState.HashTable("SwitchType") Is Nothing Then
        'Belt and suspenders
        '    make sure the Switch Type is sent in ...but if not then get the ID from the DB...
        Dim switchGuid As Guid
        ' If "SwitchGUID" is missing or DBNull, switchGuid keeps its default Guid.Empty, and that
        ' value is passed to GetMySwitchType.
        If modState.HashTable("SwitchGUID") IsNot Nothing AndAlso modState.HashTable("SwitchGUID") IsNot DBNull.Value Then
            switchGuid = CType(modState.HashTable("SwitchGUID"), Guid)
        End If
        switchType = (New Switch).GetMySwitchType(switchGuid)
    Else
        switchType = CInt(modState.HashTable("SwitchType"))
    End If

    'Grabs the information needed set device including its virtual device and cadence information
    Try
        modState.HashTable.Add("DataSet", GetSetDeviceInfo(setGuid, switchType, privs))
    Catch ex As Exception
        modState.Exception = ex
    End Try

End Sub

''' <summary>
''' The order of steps matters. Virtual buttons must be in results before the feature step, because
''' that step reads them back by table name.
''' </summary>
Private Function GetSetDeviceInfo(setGuid As Guid, switchType As Integer, privs As Privileges) As DataSet
    'Grabs the information needed set device including its virtual device and cadence information
    Dim results As New DataSet

    ' Do_GetSet returns a whole DataSet, so its tables are merged in; the remaining tables are
    ' freshly created DataTables and can be added directly.
    results.Merge(Do_GetSet(setGuid, switchType, privs))
    results.Tables.Add(Do_GetButtons(setGuid))

    ' If this lookup finds no link row it returns Guid.Empty. The feature step then throws when
    ' there are no virtual buttons unless switchType is 0.
    Dim setTypeBySwitchTypeGuid As Guid = GetSetTypeBySwitchTypeGuid(setGuid, switchType)
    results.Tables.Add(Do_GetVirtuals(setTypeBySwitchTypeGuid))
    ' The lookup uses the literal name "SetTypeVirtualButton", which must equal the
    ' SetTypeVirtualButton schema TableName used in Do_GetVirtuals. Otherwise the indexer returns
    ' Nothing and reading Rows fails.
    results.Tables.Add(Do_GetVirtualButtonFeatures(results.Tables("SetTypeVirtualButton"), switchType))
    Return results
End Function

''' <summary>
''' Filters on both set guid and switch type with an AND group. The display builder, keyed
''' "SetDevice.Select", applies the user's privileges and decides which tables and columns come
''' back.
''' </summary>
Private Function Do_GetSet(setGuid As Guid, switchType As Integer, privs As Privileges) As DataSet
    Dim dbHelper As New DisplayBuilderHelper
    Dim setView As New View.SetDevice

    Try
        Dim myGroup As New Search.Group(SearchOperator.And)

        Dim item As New Search.Item(setView.Fn(View.SetDevice.Fields.guid, False), "=", setView.Fn(View.SetDevice.Fields.guid, False), setGuid, DbType.Guid)
        myGroup.AddItemToSearch(item)

        item = New Search.Item(setView.Fn(View.SetDevice.Fields.SwitchType, False), "=", setView.Fn(View.SetDevice.Fields.SwitchType, False), switchType, DbType.Int32)
        myGroup.AddItemToSearch(item)

        Dim ds As DataSet = dbHelper.BuildDisplayDataByUserPrivileges("SetDevice.Select", privs, myGroup)

        Return ds
    Catch ex As Exception
        Throw ex
    End Try
End Function

''' <summary>
''' Loads the physical buttons of the set type into a table named after the SetTypeButton schema.
''' Physical buttons are keyed by set type guid alone, not by switch type.
''' </summary>
Private Function Do_GetButtons(setGuid As Guid) As DataTable
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As System.Data.Common.DbCommand = GetButtonsCommand(dao, setGuid)

    Try
        Dim dr As System.Data.Common.DbDataReader = dao.DB.ExecuteReader(cmd)
        Dim Result As New DataTable((New Schema.SetTypeButton).TableName)
        Result.Load(dr)
        Return Result
    Catch ex As Exception
        Throw ex
    End Try
End Function

Private Function GetButtonsCommand(dao As DAOHelper, setGuid As Object) As System.Data.Common.DbCommand
    Dim setDeviceButtonSchema As New Schema.SetTypeButton

    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("SELECT * FROM " & setDeviceButtonSchema.TableName & " WHERE ")
    builder.AddRawSQLText(setDeviceButtonSchema.Fn(Common.Schema.SetTypeButton.Fields.SetTypeGuid, False) & " = ")
    builder.AddSQLParameter(setDeviceButtonSchema.Fn(Common.Schema.SetTypeButton.Fields.SetTypeGuid, False), setGuid, DbType.Guid)
    ' Rows come back in ascending Physical_Button_Number order, so the table's row order matches
    ' button numbering.
    builder.AddRawSQLText(" ORDER BY " & setDeviceButtonSchema.Fn(Common.Schema.SetTypeButton.Fields.Physical_Button_Number, False) & " ASC")

    GetButtonsCommand = builder.BuildDbCommand
End Function

''' <summary>
''' Virtual buttons are keyed by the link guid. Guid.Empty from a missing link therefore gives an
''' empty table, which the feature step then handles.
''' </summary>
Private Function Do_GetVirtuals(setBySwitchGuid As Guid) As DataTable
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As System.Data.Common.DbCommand = GetVirtualsCommand(dao, setBySwitchGuid)

    Try
        Dim dr As System.Data.Common.DbDataReader = dao.DB.ExecuteReader(cmd)
        Dim Result As New DataTable((New Schema.SetTypeVirtualButton).TableName)
        Result.Load(dr)
        Return Result
    Catch ex As Exception
        Throw ex
    End Try
End Function

Private Function GetVirtualsCommand(dao As DAOHelper, setBySwitchGuid As Object) As System.Data.Common.DbCommand
    Dim setDeviceVirtualSchema As New Schema.SetTypeVirtualButton

    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("SELECT * FROM " & setDeviceVirtualSchema.TableName & " WHERE ")
    builder.AddRawSQLText(setDeviceVirtualSchema.Fn(Common.Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGuid, False) & "=")
    builder.AddSQLParameter(setDeviceVirtualSchema.Fn(Common.Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGuid, False), setBySwitchGuid, DbType.Guid)
    ' Sorts by group, then button within the group; for example, group 1 buttons 1 and 2 come
    ' before group 2 button 1.
    builder.AddRawSQLText(" ORDER BY " & setDeviceVirtualSchema.Fn(Common.Schema.SetTypeVirtualButton.Fields.Group_Number, False) & " asc, " & setDeviceVirtualSchema.Fn(Common.Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number, False) & " ASC")

    GetVirtualsCommand = builder.BuildDbCommand
End Function

Private Function Do_GetVirtualButtonFeatures(virtualBtnData As DataTable, SwitchType As Integer) As DataTable
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim results As New DataTable("SetTypeVirtualButtonFeature")

    ' The Using block disposes the command once the table has loaded.
    Using cmd = GetVirtualBtnFeatureCmd(dao, virtualBtnData, SwitchType)
        results.Load(dao.DB.ExecuteReader(cmd))
    End Using
    Return results
End Function

''' <summary>
''' Builds one equality test on VirtualButtonGUID per virtual button row, joined by " OR " only
''' between terms. For example, buttons A, B and C give "VirtualButtonGUID = A OR VirtualButtonGUID
''' = B OR VirtualButtonGUID = C" with nothing trailing. Column names come from the field enums'
''' ToString, and the table name is a literal.
''' </summary>
Private Function GetVirtualBtnFeatureCmd(dao As DAOHelper, virtualBtnData As DataTable, SwitchType As Integer) As DbCommand
    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("SELECT * FROM SetTypeVirtualButtonFeature")
    ' With zero virtual buttons and switch type 0, no WHERE is added, so the query returns every
    ' row of SetTypeVirtualButtonFeature. With zero rows and any other switch type, the method
    ' throws instead.
    If virtualBtnData.Rows.Count > 0 Then
        builder.AddRawSQLText(" WHERE ")
        For i As Integer = 0 To virtualBtnData.Rows.Count - 1
            builder.AddSQLExpression(Common.Schema.SetTypeVirtualButtonFeature.Fields.VirtualButtonGUID.ToString, "=", virtualBtnData.Rows(i)(Common.Schema.SetTypeVirtualButton.Fields.Guid.ToString), DbType.Guid)
            If i < virtualBtnData.Rows.Count - 1 Then
                builder.AddRawSQLText(" OR ")
            End If
        Next
    Else
        'each set device should have at least 1 virtual button. The only set device switchType that can avoid this is FakeType. But the caller shouldn't be calling if fakeType is passed.
        If Not SwitchType = 0 Then
            Throw New Utilities.UniqueException("The selected set device is not set up for this switch type. Please correct this using the Set Management Utility. Contact Contoso Support for assistance.")
        End If
    End If
    Return builder.BuildDbCommand
End Function

Private Function GetSetTypeBySwitchTypeGuid(setGuid As Guid, switchType As Integer) As Guid
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Try
        ' If several link rows match, ExecuteScalar takes the first column of the first row.
        Dim cmd = GetSetTypeBySwitchTypeGuidCommand(dao, setGuid, switchType)
        ' Any exception from the query or the conversion is passed on to the caller. No link row
        ' gives Guid.Empty.
        GetSetTypeBySwitchTypeGuid = CType(dao.DB.ExecuteScalar(cmd), Guid)
    Catch ex As Exception
        Throw
    End Try
End Function

''' <summary>
''' Finds the link row for one set type on one switch type, using unqualified column names and two
''' parameters joined by AND.
''' </summary>
Private Function GetSetTypeBySwitchTypeGuidCommand(dao As DAOHelper, setGuid As Guid, switchType As Integer) As DbCommand
    Dim setByTypeSchema As New Schema.SetTypeBySwitchType

    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    builder.AddRawSQLText("SELECT " & setByTypeSchema.Fn(Schema.SetTypeBySwitchType.Fields.Guid, False) & " FROM ")
    builder.AddRawSQLText(setByTypeSchema.TableName & " WHERE " & setByTypeSchema.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGuid, False) & "=")
    builder.AddSQLParameter(setByTypeSchema.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGuid, False), setGuid, DbType.Guid)
    builder.AddRawSQLText(" AND " & setByTypeSchema.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType, False) & "=")
    builder.AddSQLParameter(setByTypeSchema.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType, False), switchType, DbType.Int32)

    Return builder.BuildDbCommand
End Function

#End Region

#Region "Extended Method"

''' <summary>
''' Looks up the set type's link row for the switch type, then returns the highest (maxKEY True) or
''' lowest Virtual_Button_Number among that link's virtual buttons. For example, buttons numbered 3,
''' 7 and 12 give 12 or 3. A missing link throws InvalidDataException.
''' </summary>
Friend Function GetMinOrMaxKeyForSet(setTypeGuid As Guid, switchType As Integer, maxKEY As Boolean) As Integer
    Dim setBySwitchTypeSchema As New Schema.SetTypeBySwitchType
    Dim virtualButtonSchema As New Schema.SetTypeVirtualButton
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim builder As New DAOHelper.DAOCommandBuilder(dao)

    builder.AddRawSQLText(String.Format("SELECT {0} FROM {1} WHERE ", setBySwitchTypeSchema.Fn(Schema.SetTypeBySwitchType.Fields.Guid), setBySwitchTypeSchema.TableName))
    builder.AddSQLExpression(setBySwitchTypeSchema.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGuid), "=", setTypeGuid, DbType.Guid)
    builder.AddRawSQLText(" AND ")
    builder.AddSQLExpression(setBySwitchTypeSchema.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType), "=", switchType, DbType.Int32)

    Dim setBySwitchTypeGuid = dao.DB.ExecuteScalar(builder.BuildDbCommand)
    If setBySwitchTypeGuid Is Nothing OrElse setBySwitchTypeGuid Is DBNull.Value Then
        Throw New InvalidDataException("Unable to locate the switch type for this set")
    Else
        ' The builder is reused for the second query, so it is reset before the aggregate query is
        ' built.
        builder.Reset()
        If maxKEY Then
            builder.AddRawSQLText(String.Format("SELECT MAX({0}) FROM {1} WHERE ", virtualButtonSchema.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number), virtualButtonSchema.TableName))
        Else
            builder.AddRawSQLText(String.Format("SELECT MIN({0}) FROM {1} WHERE ", virtualButtonSchema.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number), virtualButtonSchema.TableName))
        End If
        builder.AddSQLExpression(virtualButtonSchema.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGuid), "=", setBySwitchTypeGuid, DbType.Guid)

        Dim KEY = dao.DB.ExecuteScalar(builder.BuildDbCommand)
        ' MAX or MIN over no rows yields SQL NULL, which arrives as DBNull. That case, meaning the
        ' link exists but has no virtual buttons, is reported as InvalidOperationException.
        If KEY Is Nothing OrElse KEY Is DBNull.Value Then
            Throw New InvalidOperationException("Could not locate the virtual buttons for the specified set device")
        Else
            Return CInt(KEY)
        End If
    End If
End Function

''' <summary>
''' Shared, so no instance is needed. Reads the set type's Set_Category from the SetDevice view and
''' maps it onto FeatureCategory: Physician and Pharmacist map one to one, while Intercom and Other
''' both become Other. Any other category returns Nothing, which is the default value of
''' FeatureCategory.
''' </summary>
Friend Shared Function GetSetTypeFeatureCategory(setTypeGuid As Guid) As FeatureCategory
    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim builder As New DAOHelper.DAOCommandBuilder(dao)
    Dim setDeviceView As New View.SetDevice

    'select the category from the set device view by setTypeGuid
    builder.AddRawSQLText("SELECT " & setDeviceView.Fn(View.SetDevice.Fields.Set_Category) & " FROM " & setDeviceView.ViewName & " WHERE ")
    builder.AddSQLExpression(setDeviceView.Fn(View.SetDevice.Fields.guid), "=", setTypeGuid, DbType.Guid)

    Dim cmd = builder.BuildDbCommand
    ' ExecuteScalar returns the first column of the first row, so if the view had several rows for
    ' this guid only the first category would count.
    Dim categoryID = CType(dao.DB.ExecuteScalar(cmd), Unique.CAIRS.Common.Schema.SetType.CategoryType)

    Select Case categoryID
        Case Common.Schema.SetType.CategoryType.Physician : Return FeatureCategory.Physician
        Case Common.Schema.SetType.CategoryType.Pharmacist : Return FeatureCategory.Pharmacist
        Case Common.Schema.SetType.CategoryType.Intercom, Common.Schema.SetType.CategoryType.Other : Return FeatureCategory.Other
        Case Else : Return Nothing
    End Select

End Function

#End Region

End Class
