' Stores and serves the item rows of TDM-to-VoIP conversion association sets, where each set is
' keyed by a main association GUID and each item pairs a target switch field, inside a named field
' group, with a source field and a default value. Requests arrive through ManageCustomActionKey
' carrying a ModelState whose HashTable supplies inputs such as GUID, SwitchType and DTOList and,
' on reads, receives the result under DataSet. A read seeds the set before returning it: an empty
' set gets every field group for its switch type, and a partly filled set gets only the groups it
' lacks. After the reload, unless a GroupByType key is present, the rows are split into one
' DataTable per field group. Seed rows come from enum names: a group-names enum lists the groups,
' and each group's field enum supplies the To_Switch_Field values.
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Utilities

Public Class TdmToVoipConversionAssociations
    Inherits DAOBase
    ''' <summary>
    ''' Settings is Shared, so it can be called inside the MyBase.New argument; instance members
    ''' cannot be used before the base constructor runs.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the base-class configuration: the action object and name, primary sorting on the main
    ''' schema's GUID field, the main table as source schema, and the display keys for the
    ''' insert/update and list views.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As New DAOBaseHelper(New Common.Actions.TdmToVoipConversionAssociations, "TdmToVoipConversionAssociations")
        helper.PrimarySortField = Common.Schema.TDMToVoipAssociationMain.Fields.GUID.ToString
        helper.SourceSchema = New Common.Schema.TDMToVoipAssociationMain
        helper.Displays.InsertUpdate = "TdmToVoipConversionAssociations.InsertUpdate"
        helper.Displays.List = "TdmToVoipConversionAssociations.List"
        Return helper
    End Function

    ''' <summary>
    ''' Action keys are compared as exact strings, so callers must send them verbatim. Any other key
    ''' throws, with the key formatted into the InvalidAction resource text.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "TdmToVoipConversionAssociations.LIST.GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids"
                GetAssociations(p_modelState)
            Case "TdmToVoipConversionAssociations.UPDATE.UpdateAssociations"
                UpdateAssociations(p_modelState)
            Case "TdmToVoipConversionAssociations.UPDATE.ReplaceAssocations"
                ReplaceAssociations(p_modelState)
            Case "TdmToVoipConversionAssociations.DELETE.DeleteAssociationSet"
                DeleteEntireAssociationSet(p_modelState)
            Case Else
                Throw New Exception(String.Format(My.Resources.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub

    ''' <summary>
    ''' Reads the items of the set named by HashTable("GUID") and fills in missing field groups
    ''' first, so the caller always gets the full group layout for HashTable("SwitchType"). The
    ''' finished DataSet is stored back in HashTable("DataSet").
    ''' </summary>
    Private Sub GetAssociations(ByVal p_modelState As Utilities.ModelState)
        Dim assocItemsSchema As New Common.Schema.TDMToVoipAssociationItems
        Dim DAOH As New DAOHelper(Nothing, Nothing, Nothing)
        Dim DCB As New DAOHelper.DAOCommandBuilder(DAOH)
        With DCB
            Dim assocGuid As Guid
            ' ObjectToGuid turns the loosely typed HashTable value into a Guid for the
            ' parameterised filter below.
            assocGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            Dim toSwitchGuid As Guid
            toSwitchGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("ToSwitchGUID"))
            ' The raw text ends with WHERE, and AddSQLExpression appends the parameterised
            ' condition that restricts rows to this association set.
            .AddRawSQLText($"SELECT * FROM {assocItemsSchema.TableName} WHERE ")
            .AddSQLExpression(Common.Schema.TDMToVoipAssociationItems.Fields.TDMToVoipAssociationMainGuid.ToString, "=", assocGuid, DbType.Guid)

            ' The same command object is executed again after any seeding below, so the reload
            ' uses the identical filter.
            Dim cmd = .BuildDbCommand(True)
            Dim ds As DataSet = ExecuteAndTableRename(DAOH, assocItemsSchema.TableName, cmd)

            ' No rows means a new set, so every group for the switch type is seeded. The HashTable
            ' value is passed untyped and converted to SwitchType at the call, and switch types
            ' with no seeding case throw.
            If ds.Tables(0).Rows.Count < 1 Then
                'insert default values
                InsertDefaultValuesBasedOnToSwitch(p_modelState.HashTable("SwitchType"), assocGuid)
                ds = ExecuteAndTableRename(DAOH, assocItemsSchema.TableName, cmd)
            Else
                ' With rows present, only groups missing from the set are added. For example, an
                ' AS5300 set holding only Main_ and Location rows gets each other AS5300 group
                ' inserted, and then the data is reloaded.
                Dim missingCategoryList As List(Of String)
                missingCategoryList = GetMissingTables(ds, p_modelState.hashTable("SwitchType"))
                If missingCategoryList IsNot Nothing AndAlso missingCategoryList.Count > 0 Then
                    AddMissingTables(missingCategoryList, assocGuid)
                    ds = ExecuteAndTableRename(DAOH, assocItemsSchema.TableName, cmd)
                End If
            End If


            ' Splitting by group happens only when rows exist. Only the presence of the
            ' GroupByType key is tested, and its value is ignored; when the key is present the
            ' caller gets the single flat table named after the items table.
            If ds.Tables(0).Rows.Count > 0 Then
                If Not p_modelState.HashTable.Contains("GroupByType") Then
                    GetTablesByGroups(ds, assocGuid)
                End If
            End If

            p_modelState.HashTable("DataSet") = ds
        End With
    End Sub

    ''' <summary>
    ''' Runs the command and renames the first result table to the given name, so consumers can find
    ''' it by the schema table name rather than a default name. At least one result table is
    ''' assumed.
    ''' </summary>
    Private Function ExecuteAndTableRename(ByVal dH As DAOHelper, ByVal tableName As String, ByVal dbCmd As System.Data.Common.DbCommand) As DataSet
        Dim ds As DataSet
        ds = dH.DB.ExecuteDataSet(dbCmd)
        ds.Tables(0).TableName = tableName
        Return ds

    End Function

    ''' <summary>
    ''' Each missing group name goes through the same name-to-routine mapping used for full seeding.
    ''' A name that matches no case inserts nothing.
    ''' </summary>
    Private Sub AddMissingTables(ByVal missingTablesList As List(Of String), ByVal assocSet As Guid)
        Dim grp As String
        For Each grp In missingTablesList
            DoInsertionBasedOnEnumName(grp, assocSet)
        Next
    End Sub

    ''' <summary>
    ''' Collects the distinct field-group values already stored and returns the group names from the
    ''' switch type's group enum that are not among them. For switch types other than AS5300 and
    ''' Unified_Communications_Manager, it returns Nothing, and the caller treats that as nothing to
    ''' add.
    ''' </summary>
    Private Function GetMissingTables(ByVal ds As DataSet, ByVal sType As DTO.Table.Switch.SwitchType) As List(Of String)
        Dim resultList As List(Of String) = Nothing
        Dim dv As New DataView(ds.Tables(0))
        ' ToTable(True, column) returns a new table with one row per distinct group value. This
        ' turns many item rows into one entry per group.
        Dim dt As DataTable = dv.ToTable(True, Common.Schema.TDMToVoipAssociationItems.Fields.To_Switch_Field_Group.ToString)
        Dim listOfCurrentFieldGroups As List(Of String) = ConvertOneColumnTableToList(dt)
        If listOfCurrentFieldGroups Is Nothing Then Return Nothing

        ' Example: if the stored groups are Main_ and Location, the result holds every other name
        ' in the AS5300 group enum. The enum's declared names are the reference list.
        If sType = DTO.Table.Switch.SwitchType.AS5300 Then
            resultList = CompareAgainstVoIpFields(listOfCurrentFieldGroups _
                                               , [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames)))
        ElseIf sType = DTO.Table.Switch.SwitchType.Unified_Communications_Manager Then
            resultList = CompareAgainstVoIpFields(listOfCurrentFieldGroups _
                                               , [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames)))
        End If


        Return resultList
    End Function

    ''' <summary>
    ''' Except returns the distinct entries of fieldList that do not appear in currList, using the
    ''' default case-sensitive string equality. For example, fieldList
    ''' {"Main_","Location","Service_Set"} against currList {"Main_"} gives
    ''' {"Location","Service_Set"}. Stored groups that are not in the enum are ignored.
    ''' </summary>
    Private Function CompareAgainstVoIpFields(ByVal currList As List(Of String), ByVal fieldList() As String) As List(Of String)
        Dim missingInCurrentList As IEnumerable(Of String) = fieldList.Except(currList)
        Return missingInCurrentList.ToList

    End Function


    ''' <summary>
    ''' Reads only the first column of each row. A DBNull value becomes an empty string through
    ''' ToString, and an empty table yields an empty list rather than Nothing.
    ''' </summary>
    Private Function ConvertOneColumnTableToList(ByVal dataTable As DataTable) As List(Of String)
        Dim listOfConvertedValues As New List(Of String)
        For Each row As DataRow In dataTable.Rows
            listOfConvertedValues.Add(row.Item(0).ToString)
        Next
        Return listOfConvertedValues
    End Function

    ''' <summary>
    ''' Replaces the contents of ds with one table per field group. Each table is named after its
    ''' group and holds that group's rows ordered by To_Switch_Field, so consumers can address
    ''' groups by name.
    ''' </summary>
    Private Sub GetTablesByGroups(ByRef ds As DataSet, ByVal assocGuid As Guid)
        Dim dv As New DataView(ds.Tables(0))
        ' The distinct group list must be taken before the Clear below, because it is read from
        ' the table that Clear removes. ToTable returns an independent table, so it survives the
        ' Clear.
        Dim dt As DataTable = dv.ToTable(True, Common.Schema.TDMToVoipAssociationItems.Fields.To_Switch_Field_Group.ToString)
        ds.Tables.Clear()

        Dim dr As DataRow
        For Each dr In dt.Rows
            Dim assocSchema As New Common.Schema.TDMToVoipAssociationItems
            Dim tempDS As New DataSet
            ' A fresh helper and command builder are created for each group, so each query starts
            ' with empty SQL text and parameters and does not append to the previous group's text.
            Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
            Dim cmdBld As New DAOHelper.DAOCommandBuilder(dao)
            Dim fieldGroupName As String = dr.Item(0).ToString
            With cmdBld
                .AddRawSQLText($"SELECT * FROM {assocSchema.TableName} WHERE ")
                .AddSQLExpression(Common.Schema.TDMToVoipAssociationItems.Fields.TDMToVoipAssociationMainGuid.ToString, "=", assocGuid, DbType.Guid)
                .AddAndClause()
                ' The group filter is combined with the set filter, so a group name shared by
                ' several sets only returns this set's rows.
                .AddSQLExpression(Common.Schema.TDMToVoipAssociationItems.Fields.To_Switch_Field_Group.ToString, "=", fieldGroupName, DbType.String)
                .AddRawSQLText($" ORDER BY {Common.Schema.TDMToVoipAssociationItems.Fields.To_Switch_Field.ToString}")

                Dim cmd = .BuildDbCommand(True)
                tempDS = dao.DB.ExecuteDataSet(cmd)

                tempDS.Tables(0).TableName = fieldGroupName
                ' A copy is added because a DataTable can belong to only one DataSet. Adding the
                ' table still owned by tempDS would throw.
                Dim tempTable As DataTable = tempDS.Tables(0).Copy
                ds.Tables.Add(tempTable)
                tempDS.Tables.Clear()

            End With
        Next
    End Sub




    ''' <summary>
    ''' Chooses the full seeding routine for the switch type. Any type other than the two handled
    ''' here throws a generic exception, which the caller lets propagate.
    ''' </summary>
    Private Sub InsertDefaultValuesBasedOnToSwitch(ByVal switchType As DTO.Table.Switch.SwitchType, ByVal assocGuid As Guid)
        Select Case switchType
            Case DTO.Table.Switch.SwitchType.Unified_Communications_Manager
                DoCiscoInitialFields(assocGuid)

            Case DTO.Table.Switch.SwitchType.AS5300
                DoAs5300InitialFields(assocGuid)

            Case Else
                'unexpected error
                Throw New Exception("Program switch handle")

        End Select
    End Sub

    ''' <summary>
    ''' Maps a group name string to the routine that inserts that group's fields. Cases are tested
    ''' in order and the first match runs, and a name that matches no case inserts nothing.
    ''' </summary>
    Private Sub DoInsertionBasedOnEnumName(ByVal grp As String, ByVal assocGuid As Guid)
        Select Case grp
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Main_.ToString
                InsertAs5300MainFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Directory_Number.ToString
                InsertAs5300Directory_NumberFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Service_Set.ToString
                InsertAs5300Service_SetFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Personal_Information.ToString
                InsertAs5300Personal_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Class_Of_Service.ToString
                InsertAs5300Class_Of_ServiceFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Charge_Information.ToString
                InsertAs5300Charge_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Location.ToString
                InsertAs5300LocationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Other_Information.ToString
                InsertAs5300Other_InformationFields(assocGuid)

            ' Cisco group names are matched by their ToString text in the same Select as the
            ' AS5300 names.
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Main_.ToString
                InsertCiscoMainFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Master_Directory_Number.ToString
                InsertCiscoMaster_Directory_NumberFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Device_Information.ToString
                InsertCiscoDevice_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Line_Appearance.ToString
                InsertCiscoLine_AppearanceFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Protocol_Specific_Information.ToString
                InsertCiscoProtocol_Specific_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Certification_Authority_Proxy_Function_Information.ToString
                InsertCiscoCertification_Authority_Proxy_Function_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Directory_Number_Information.ToString
                InsertCiscoDirectory_Number_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.MLPP_Information.ToString
                InsertCiscoMLPP_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Do_Not_Disturb.ToString
                InsertCiscoDo_Not_DisturbFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Expansion_Module_Information.ToString
                InsertCiscoExpansion_Module_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Extension_Information.ToString
                InsertCiscoExtension_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Secure_Shell_Information.ToString
                InsertCiscoSecure_Shell_InformationFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Product_Specific_Configuration_Layout.ToString
                InsertCiscoProduct_Specific_Configuration_LayoutFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Forward_Call_Info_Display.ToString
                InsertCiscoForward_Call_Info_DisplayFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Associated_End_Users.ToString
                InsertCiscoAssociated_End_UsersFields(assocGuid)
            Case SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Multiple_Call_Waiting_Settings.ToString
                InsertCiscoMultiple_Call_Waiting_SettingsFields(assocGuid)

        End Select
    End Sub


    ''' <summary>
    ''' Seeds every AS5300 group. Enum.GetNames returns the names ordered by their underlying
    ''' values, so groups are inserted in that order, one database command per field.
    ''' </summary>
    Private Sub DoAs5300InitialFields(ByVal assocGuid As Guid)
        For Each grp In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames))
            DoInsertionBasedOnEnumName(grp, assocGuid)
        Next
    End Sub


    ''' <summary>
    ''' Inserts one row per name in this group's field enum, tagged with the group name. The source
    ''' field and default value are left at the empty-string defaults for later editing. The group
    ''' routines below follow the same pattern.
    ''' </summary>
    Private Sub InsertAs5300Other_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.Other_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Other_Information.ToString, fld, assocGuid)
        Next
    End Sub


    Private Sub InsertAs5300LocationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.Location))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Location.ToString, fld, assocGuid)
        Next
    End Sub

    Private Sub InsertAs5300Charge_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.Charge_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Charge_Information.ToString, fld, assocGuid)
        Next
    End Sub

    Private Sub InsertAs5300Class_Of_ServiceFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.Class_Of_Service))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Class_Of_Service.ToString, fld, assocGuid)
        Next
    End Sub

    Private Sub InsertAs5300Personal_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.Personal_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Personal_Information.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertAs5300Service_SetFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.Service_Set))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Service_Set.ToString, fld, assocGuid)
        Next
    End Sub

    Private Sub InsertAs5300Directory_NumberFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.Directory_Number))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Directory_Number.ToString, fld, assocGuid)
        Next
    End Sub

    ''' <summary>
    ''' The Main_ group takes its field names from the AS5300Phone schema's Fields enum rather than
    ''' from a group-specific enum. Its rows therefore mirror that schema's columns.
    ''' </summary>
    Private Sub InsertAs5300MainFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(Common.Schema.AS5300Phone.Fields))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames.Main_.ToString, fld, assocGuid)
        Next
    End Sub

    ''' <summary>
    ''' Seeds every Cisco group in the enum's value order, mirroring the AS5300 path.
    ''' </summary>
    Private Sub DoCiscoInitialFields(ByVal assocGuid As Guid)
        For Each grp In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames))
            DoInsertionBasedOnEnumName(grp, assocGuid)
        Next
    End Sub

    ''' <summary>
    ''' As with AS5300, the Main_ group lists the CiscoPhone schema's Fields enum names.
    ''' </summary>
    Private Sub InsertCiscoMainFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(Common.Schema.CiscoPhone.Fields))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Main_.ToString, fld, assocGuid)
        Next
    End Sub

    Private Sub InsertCiscoMaster_Directory_NumberFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Master_Directory_Number))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Master_Directory_Number.ToString, fld, assocGuid)
        Next
    End Sub

    Private Sub InsertCiscoDevice_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Device_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Device_Information.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoLine_AppearanceFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Line_Appearance))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Line_Appearance.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoProtocol_Specific_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Protocol_Specific_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Protocol_Specific_Information.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoCertification_Authority_Proxy_Function_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Certification_Authority_Proxy_Function_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Certification_Authority_Proxy_Function_Information.ToString, fld, assocGuid)
        Next
    End Sub

    Private Sub InsertCiscoDirectory_Number_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Directory_Number_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Directory_Number_Information.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoMLPP_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.MLPP_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.MLPP_Information.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoDo_Not_DisturbFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Do_Not_Disturb))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Do_Not_Disturb.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoExpansion_Module_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Expansion_Module_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Expansion_Module_Information.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoExtension_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Extension_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Extension_Information.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoSecure_Shell_InformationFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Secure_Shell_Information))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Secure_Shell_Information.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoProduct_Specific_Configuration_LayoutFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Product_Specific_Configuration_Layout))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Product_Specific_Configuration_Layout.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoForward_Call_Info_DisplayFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Forward_Call_Info_Display))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Forward_Call_Info_Display.ToString, fld, assocGuid)
        Next
    End Sub

    Private Sub InsertCiscoAssociated_End_UsersFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Associated_End_Users))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Associated_End_Users.ToString, fld, assocGuid)
        Next
    End Sub
    Private Sub InsertCiscoMultiple_Call_Waiting_SettingsFields(ByVal assocGuid As Guid)
        For Each fld In [Enum].GetNames(GetType(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.Multiple_Call_Waiting_Settings))
            InsertIntoAssociationItemsTable(SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames.Multiple_Call_Waiting_Settings.ToString, fld, assocGuid)
        Next
    End Sub

    ''' <summary>
    ''' Inserts one association item with a freshly generated GUID. fromSwitchField and defaultValue
    ''' default to empty strings, so seeded rows carry empty strings rather than nulls in those
    ''' columns. Each call builds and runs its own command.
    ''' </summary>
    Private Sub InsertIntoAssociationItemsTable(ByVal fieldGroupName As String, ByVal fieldName As String, ByVal assocSetGuid As Guid, Optional ByVal fromSwitchField As String = "", Optional ByVal defaultValue As String = "")
        Try
            Dim assocItemsSchema As New Common.Schema.TDMToVoipAssociationItems
            Dim DAOH As New DAOHelper(Nothing, Nothing, Nothing)
            Dim DCB As New DAOHelper.DAOCommandBuilder(DAOH)
            With DCB
                .AddRawSQLText($"INSERT INTO {assocItemsSchema.TableName}")
                ' The column list order must match the order of the parameters in the VALUES
                ' clause below; swapping one without the other stores values in the wrong columns.
                .AddRawSQLText($"({Common.Schema.TDMToVoipAssociationItems.Fields.GUID.ToString},{Common.Schema.TDMToVoipAssociationItems.Fields.TDMToVoipAssociationMainGuid.ToString},{Common.Schema.TDMToVoipAssociationItems.Fields.To_Switch_Field_Group.ToString},{Common.Schema.TDMToVoipAssociationItems.Fields.To_Switch_Field.ToString}," _
                              & $"{Common.Schema.TDMToVoipAssociationItems.Fields.From_Switch_Field.ToString}, {Common.Schema.TDMToVoipAssociationItems.Fields.Default_Value.ToString})")
                .AddRawSQLText("VALUES (")
                Dim items As New Common.Schema.TDMToVoipAssociationItems
                ' Parameter names come from the schema's Fn mapping for each field. All six values
                ' are sent as typed parameters.
                .AddSQLParameter(items.Fn(Common.Schema.TDMToVoipAssociationItems.Fields.GUID), Guid.NewGuid, DbType.Guid)
                .AddRawSQLText(",")
                .AddSQLParameter(items.Fn(Common.Schema.TDMToVoipAssociationItems.Fields.TDMToVoipAssociationMainGuid), assocSetGuid, DbType.Guid)
                .AddRawSQLText(",")
                .AddSQLParameter(items.Fn(Common.Schema.TDMToVoipAssociationItems.Fields.To_Switch_Field_Group), fieldGroupName, DbType.String)
                .AddRawSQLText(",")
                .AddSQLParameter(items.Fn(Common.Schema.TDMToVoipAssociationItems.Fields.To_Switch_Field), fieldName, DbType.String)
                .AddRawSQLText(",")
                .AddSQLParameter(items.Fn(Common.Schema.TDMToVoipAssociationItems.Fields.From_Switch_Field), fromSwitchField, DbType.String)
                .AddRawSQLText(",")
                .AddSQLParameter(items.Fn(Common.Schema.TDMToVoipAssociationItems.Fields.Default_Value), defaultValue, DbType.String)
                .AddRawSQLText(")")

                Dim cmd = .BuildDbCommand(True)
                DAOH.DB.ExecuteNonQuery(cmd)
            End With
        Catch ex As Exception
            ' Any failure is rethrown as a new exception whose message carries only the original
            ' message text. The original exception is not attached as the inner exception.
            Throw New Exception($"SQL error adding initial values: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every item of the set named by HashTable("GUID") and then inserts each DTO from
    ''' HashTable("DTOList"), so the stored set ends up matching the list. The delete runs first so
    ''' old rows do not sit alongside the new ones. The main association row is not touched.
    ''' </summary>
    Private Sub ReplaceAssociations(ByVal p_modelState As Utilities.ModelState)
        Using ddc As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of Table.TDMToVoipAssociationItems.DTOBasic)
            ddc.SearchGuidFieldName = "TDMToVoipAssociationMainGuid"
            ddc.Delete(GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID")))
        End Using
        ' The HashTable value is assigned without a cast, so it must hold a List of DTOBasic. If
        ' it is Nothing, the For Each throws after the delete has already run.
        Dim dtoList As List(Of Table.TDMToVoipAssociationItems.DTOBasic) = p_modelState.HashTable("DTOList")
        For Each item In dtoList
            Using dic As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of Table.TDMToVoipAssociationItems.DTOBasic)
                dic.Insert(item)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Updates each DTO in HashTable("DTOList") with its own update command, and rows for other
    ''' items are left as they are.
    ''' </summary>
    Private Sub UpdateAssociations(ByVal p_modelState As Utilities.ModelState)

        Dim dtoList As List(Of Table.TDMToVoipAssociationItems.DTOBasic) = p_modelState.HashTable("DTOList")
        For Each item In dtoList
            ' Nothing values in these three string properties are replaced with empty strings
            ' before the update, matching the empty-string defaults that seeding writes.
            If item.DefaultValue Is Nothing Then item.DefaultValue = String.Empty
            If item.FromSwitchField Is Nothing Then item.FromSwitchField = String.Empty
            If item.ToSwitchField Is Nothing Then item.ToSwitchField = String.Empty

            Using ddc As New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of Table.TDMToVoipAssociationItems.DTOBasic)
                ddc.Update(item)
            End Using
        Next
    End Sub

    ''' <summary>
    ''' Deletes a whole association set: first its item rows by TDMToVoipAssociationMainGuid, then
    ''' the main row itself. Because items go first, a failure in the second delete leaves the main
    ''' row without items rather than items whose main row is gone.
    ''' </summary>
    Private Sub DeleteEntireAssociationSet(ByVal p_modelState As Utilities.ModelState)
        Dim assocGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Using dic As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of Table.TDMToVoipAssociationItems.DTOBasic)
            dic.SearchGuidFieldName = "TDMToVoipAssociationMainGuid"
            dic.Delete(assocGuid)
        End Using
        Using dic As New CoreBase.Root.DAOCore.DAODataCommand.StandardDeleteByRelatedGuid(Of Table.TDMToVoipAssociationMain.DTOBasic)
            ' Setting the search field to GUID makes the related-GUID delete match the main
            ' table's own key, so it removes the main row whose GUID is assocGuid.
            dic.SearchGuidFieldName = "GUID"
            dic.Delete(assocGuid)
        End Using

    End Sub

End Class
