' Loads, edits and saves the buttons of one configured set, where each row of a single view joins
' set-button, directory-line, line-properties and group-member columns. DoSelect builds the view
' data for a set, merges in feature, BFTN and number-feature rows, and can attach one display
' table merged from every switch type, set category and configuration type. Update runs Delete and
' then Insert on the same dataset. Those methods split each changed view row into per-table
' datasets and send them to the per-table DAOs through ProcessRequest and action keys. ACD,
' intercom, call-pickup and office-hunt membership is kept in step from the same rows. The two
' type lists must be loaded before the display merge, and the merged display table is shared under
' a lock.
Imports Unique.CAIRS.Common
Imports Unique.Utilities

''' <summary>
''' Built on DAOBase: the constructor passes it the helper from Settings, and the Protected
''' Overrides below replace its select, insert-begin and after-request steps.
''' </summary>
Public Class ConfiguredSetButton
    Inherits DAOBase

#Region "Constructors"

    ''' <summary>
    ''' Settings is Shared because it runs as an argument to MyBase.New, before this instance
    ''' exists.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Builds the helper from the ConfiguredSetButton actions and name, then sets the source
    ''' schema, display keys and lock behaviour before returning it.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim db As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.ConfiguredSetButton, "ConfiguredSetButton")

        ' The source schema is the joined view, not one table, so selects return the combined
        ' button row that the save methods later split apart.
        db.SourceSchema = New Schema.View.ConfiguredSetButton

        ' DoSelect passes this same InsertUpdate key to BuildDisplayDataByUserPrivileges.
        db.Displays.InsertUpdate = "ConfiguredSetButton.InsertUpdate"
        db.Displays.List = "ConfiguredSetButton.List"

        ' Selects on this DAO take no record lock.
        db.SkipRecordLockOnSelect = True
        Return db
    End Function

#End Region

#Region "Variables"
    ''' <summary>
    ''' Switch type codes read by LoadSwitchTypeList; they drive the outer loop of
    ''' AddButtonDisplaysToDataset.
    ''' </summary>
    Private _switchTypeList() As Integer
    ''' <summary>
    ''' Distinct set categories read by LoadSetTypeList; they drive the middle loop of
    ''' AddButtonDisplaysToDataset.
    ''' </summary>
    Private _setTypeList() As Integer
    ''' <summary>
    ''' Display rows merged from every display key. The first merge sets this table and later merges
    ''' add columns and rows to it.
    ''' </summary>
    Private _buttonDisplayTable As DataTable
    ''' <summary>
    ''' Lock object for _buttonDisplayTable. It belongs to this instance, so it only orders threads
    ''' that share the same DAO object.
    ''' </summary>
    Private _buttonDisplaySyncLock As New Object
#End Region

#Region "Load"

    ''' <summary>
    ''' When the request carried a save display key, copies it under the data-fill key so the fill
    ''' step uses the same display the save used.
    ''' </summary>
    Protected Overrides Sub AfterProcessRequest(ByVal modState As Utilities.ModelState)
        If modState.HashTable.ContainsKey("LoadOnDemand_DisplayKeyForSave") Then
            modState.HashTable.Add("LoadOnDemand_DisplayKeyForDataFill", modState.HashTable("LoadOnDemand_DisplayKeyForSave"))
        End If
    End Sub

    ''' <summary>
    ''' Gets the switch-type list command from the Switch DAO, runs it, and keeps the first column
    ''' of each row as an Integer. The Using blocks dispose the helper, command and dataset even if
    ''' the query throws.
    ''' </summary>
    Private Sub LoadSwitchTypeList()
        Dim dao As New Switch
        Using db As New DAOHelper(Nothing, Nothing, Nothing)
            Using cmd As System.Data.Common.DbCommand = dao.getSwitchTypeListCommand(db, True)
                Using ds As DataSet = db.DB.ExecuteDataSet(cmd)
                    Dim result(ds.Tables(0).Rows.Count) As Integer
                    For jj As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim row As DataRow = ds.Tables(0).Rows(jj)
                        ' CInt throws on DBNull, so each first-column value must be a non-null
                        ' number.
                        result(jj + 1) = CInt(row(0))
                    Next
                    _switchTypeList = result
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Builds and runs SELECT DISTINCT of the set category over SetType joined to
    ''' SetTypeBySwitchType on the set type GUID, and joined to Switch on the switch type. Only
    ''' categories of set types linked to a switch type that some switch uses are returned. For
    ''' example, two such set types in category 3 give the single value 3.
    ''' </summary>
    Private Sub LoadSetTypeList()
        Dim setTypeSch As New Schema.SetType
        Dim switchSch As New Schema.Switch
        Dim setSwitchSch As New Schema.SetTypeBySwitchType

        Using db As New DAOHelper(Nothing, Nothing, Nothing)
            Dim qry As New DAOHelper.DAOCommandBuilder(db)
            ' The SQL text is built only from schema table and field names, so the command has no
            ' parameters.
            qry.AddRawSQLText(String.Format("select distinct {0} from {1} join {2} on {3} = {4} join {5} on {6} = {7}", setTypeSch.Fn(Schema.SetType.Fields.Set_Category, True), setTypeSch.TableName, setSwitchSch.TableName, setTypeSch.Fn(Schema.SetType.Fields.GUID, True), setSwitchSch.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID, True), switchSch.TableName, switchSch.Fn(Schema.Switch.Fields.Switch_Type, True), setSwitchSch.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType, True)))
            Using cmd As System.Data.Common.DbCommand = qry.BuildDbCommand(True)
                Using ds As DataSet = db.DB.ExecuteDataSet(cmd)
                    ' With zero rows the bound is -1, which gives an empty array, so the display
                    ' loop simply skips set categories.
                    Dim result(ds.Tables(0).Rows.Count - 1) As Integer
                    For jj As Integer = 0 To ds.Tables(0).Rows.Count - 1
                        Dim row As DataRow = ds.Tables(0).Rows(jj)
                        result(jj) = CInt(row(0))
                    Next
                    _setTypeList = result
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Delegate matching MergeButtonTables. AddButtonDisplaysToDataset calls it directly, so each
    ''' merge runs on the calling thread.
    ''' </summary>
    Public Delegate Sub MergeButtonTablesCaller(ByVal displaySet As DisplayBuilderHelper, ByVal displayKey As String)
    ''' <summary>
    ''' Gets the custom-only display for one key and the current user's privileges, then appends its
    ''' rows to _buttonDisplayTable. It adds the VisibleToUser and ProfileGUID columns when a later
    ''' display has them and the accumulated table does not.
    ''' </summary>
    Private Sub MergeButtonTables(ByVal displaySet As DisplayBuilderHelper, ByVal displayKey As String)
        'need to perform this in order to deal with "VisibleToUser" fields via DisplayRecordNotVisibleToUser function
        Dim dispBuilder As DisplayBuilder = displaySet.GetDisplayBuilderByUserPrivileges(displayKey, m_UserPrivs)
        ' CustomOnly asks the builder for custom display data only.
        Dim dispData As Common.Display.Defaults.DisplaySchemaData = dispBuilder.GetDisplay(m_UserPrivs, DisplayBuilder.DisplayType.CustomOnly)

        ' Checking for the first table and adding columns and rows all happen under one lock, so
        ' two merges on this instance cannot interleave.
        SyncLock _buttonDisplaySyncLock
            If _buttonDisplayTable Is Nothing Then
                ' The first display table becomes the accumulator, and its columns decide where
                ' rows from later keys can be copied.
                _buttonDisplayTable = dispData.DisplayTable
            Else
                If dispData.DisplayTable.Columns.Contains("VisibleToUser") Then
                    If Not _buttonDisplayTable.Columns.Contains("VisibleToUser") Then
                        _buttonDisplayTable.Columns.Add("VisibleToUser", GetType(Boolean))
                    End If
                End If
                ' When a later display brings ProfileGUID, rows merged earlier get the user's
                ' default profile. For example, if key 1 lacks the column and key 2 has it, every
                ' key-1 row is filled with DefaultProfileGuid.
                If dispData.DisplayTable.Columns.Contains(Schema.ProfileDisplayField.AdditionalFields.ProfileGUID.ToString) Then
                    If Not _buttonDisplayTable.Columns.Contains(Schema.ProfileDisplayField.AdditionalFields.ProfileGUID.ToString) Then
                        _buttonDisplayTable.Columns.Add(Schema.ProfileDisplayField.AdditionalFields.ProfileGUID.ToString, GetType(Guid))
                        For Each row As DataRow In _buttonDisplayTable.Rows
                            row(Schema.ProfileDisplayField.AdditionalFields.ProfileGUID.ToString) = m_UserPrivs.DefaultProfileGuid
                        Next
                    End If
                End If
                ' Values are copied by column name from the source display. Every source column
                ' must already exist in the accumulator, because only VisibleToUser and
                ' ProfileGUID are added on demand and any other missing name makes the indexer
                ' throw.
                For Each row As DataRow In dispData.DisplayTable.Rows
                    Dim newRow As DataRow = _buttonDisplayTable.NewRow()
                    For Each dc As DataColumn In dispData.DisplayTable.Columns
                        newRow(dc.ColumnName) = row(dc.ColumnName)
                    Next
                    _buttonDisplayTable.Rows.Add(newRow)
                Next
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Merges the display for every switch type × set category × configuration type. For example, 3
    ''' switch types, 2 categories and 4 configuration types give 24 merges. The type lists must
    ''' already be loaded, which DoDisplayStuff does first. If no key produced a table, the default
    ''' key built from Nothing is merged. The result is then added to ds.
    ''' </summary>
    Private Sub AddButtonDisplaysToDataset(ByVal ds As DataSet)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim displaySet As New DisplayBuilderHelper

        ' Enum.GetValues returns every ConfigurationType member, so adding a member to the enum
        ' adds a display key per switch type and category.
        Dim typeSetting As Type = GetType(Schema.SetManagementDerived.ConfigurationType)
        Dim values As Array = System.Enum.GetValues(typeSetting)

        Dim btnProperties As New Schema.SetManagementDerived.ButtonProperties
        Dim func As New MergeButtonTablesCaller(AddressOf MergeButtonTables)

        For Each val As Integer In _switchTypeList
            Dim switchType As Unique.DTO.Table.Switch.SwitchType = CType(val, Unique.DTO.Table.Switch.SwitchType)
            For Each setType As Integer In _setTypeList
                Dim catType As Schema.SetType.CategoryType = CType(setType, Schema.SetType.CategoryType)
                For Each value As Integer In values
                    Dim configType As Schema.SetManagementDerived.ConfigurationType = CType(value, Schema.SetManagementDerived.ConfigurationType)
                    ' The key depends only on these three enum values. Combinations with no
                    ' display are left to the display builder.
                    Dim dispKey As String = btnProperties.DisplayKeyName(switchType, catType, configType)
                    func(displaySet, dispKey)
                Next
            Next
        Next
        'use default, as the device displays do
        If _buttonDisplayTable Is Nothing Then func(displaySet, btnProperties.DisplayKeyName(Nothing, Nothing, Nothing))
        ' The loops or the default-key fallback have set the table by now. It is renamed so the
        ' dataset always carries it under one fixed name.
        _buttonDisplayTable.TableName = "DisplayButtonProperties"

        ' DataSet.Tables.Add throws on a duplicate name, so an earlier copy from a previous load
        ' is removed first.
        If ds.Tables.Contains(_buttonDisplayTable.TableName) Then
            ds.Tables.Remove(_buttonDisplayTable.TableName)
        End If
        ' A DataTable can belong to only one DataSet, and the accumulator stays with this object,
        ' so the dataset gets a copy.
        ds.Tables.Add(_buttonDisplayTable.Copy())
    End Sub

    ''' <summary>
    ''' Builds the full record for one set. It loads the button view rows, adds defaults, and merges
    ''' feature details for plain buttons. It then merges BFTN rows for the lowest-numbered button
    ''' and the number-feature rows filtered by the set type's feature category. Unless DoDisplay is
    ''' False it adds the button displays. The result is placed in the caller's model state under
    ''' "DataSet".
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim sw As New Stopwatch
        sw.Start()
        Dim setButtonSchema As New Schema.SetButton
        Dim buttonSchema As New Schema.View.ConfiguredSetButton

        ' The "GUID" value here is the set's GUID; the filter below matches it against
        ' SetButton.SetGUID, so every button of the set is loaded.
        Dim setButtonGuid As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        Dim setTypeGuid As Guid
        ' SetTypeGuid is optional. When absent it stays Guid.Empty and is passed as is to
        ' GetSetTypeFeatureCategory.
        If p_modelState.HashTable.Contains("SetTypeGuid") Then
            setTypeGuid = DirectCast(p_modelState.HashTable("SetTypeGuid"), Guid)
        End If

        Dim switchGuid As Guid = ConfiguredSetDevice.GetSwitchGuid(setButtonGuid)

        Dim searchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        searchGroup.AddItemToSearch(New Utilities.Search.Item(setButtonSchema.Fn(Schema.SetButton.Fields.SetGUID, False), "=", setButtonGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

        Dim displaySet As New DisplayBuilderHelper
        ' The flag is placed on the caller's model state before that state is handed to the
        ' display build.
        p_modelState.HashTable("GetPrimTblFromViewSch") = True
        Dim ds As DataSet = displaySet.BuildDisplayDataByUserPrivileges("ConfiguredSetButton.InsertUpdate", m_UserPrivs, searchGroup, Nothing, Nothing, Nothing, p_modelState, Nothing, Nothing)
        ' The dataset is stored before the later merges. Because each Merge changes this same
        ' object, the caller sees every merged table.
        p_modelState.HashTable("DataSet") = ds

        ' Sets the column defaults used when rows are added to the loaded view table.
        AddDefaults(ds.Tables(buttonSchema.ViewName))

        Dim setTypeCategory As Unique.DTO.Table.SwitchFeatureCode.FeatureCategory = SetDevice.GetSetTypeFeatureCategory(setTypeGuid)
        Dim featureDetailed As New SetButtonFeaturesDetailed
        Dim modState As New Utilities.ModelState("SetButtonFeaturesDetailed.LIST")

        ' A None feature category skips the lookup for plain buttons entirely.
        If setTypeCategory <> Unique.DTO.Table.SwitchFeatureCode.FeatureCategory.None Then
            ' The group covers only buttons whose type is None, and is Nothing when there are
            ' none, hence both checks.
            Dim group As Utilities.Search.Group = GetFeatureBtnSearchGroup(ds.Tables(buttonSchema.ViewName))
            If group IsNot Nothing Then
                If group.Items.Count > 0 Then
                    modState.HashTable.Add("SearchGroup", group)
                    featureDetailed.ProcessRequest(modState, m_UserPrivs)
                    ds.Merge(DirectCast(modState.HashTable("DataSet"), DataSet))
                End If
            End If
        End If

        ' Finds the button with the lowest Button_Number below 10. For example, numbers 3, 1 and 5
        ' give index 1 and that row's GUID. If no button is numbered under 10, btnId stays
        ' Guid.Empty and the BFTN query below is sent with it.
        Dim smallestIndex As Integer = 10
        Dim btnId As Guid
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        For Each row As DataRow In ds.Tables(confSetBtnSchema.ViewName).Rows
            Dim buttonIndex As Integer = CInt(row(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.Button_Number, False)))
            If buttonIndex < smallestIndex Then
                smallestIndex = buttonIndex
                btnId = DirectCast(row(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.GUID, False)), Guid)
            End If
        Next

        ' Loads the BFTN rows for that one button and merges them into the record.
        Dim bftnPerms As New SetButtonBFTN
        Dim bftnMod As New Utilities.ModelState("SetButtonBFTN.LIST")
        bftnMod.HashTable.Add("GUID", btnId)
        bftnPerms.ProcessRequest(bftnMod, m_UserPrivs)
        ds.Merge(DirectCast(bftnMod.HashTable("DataSet"), DataSet))

        ''''Now we load the Number Feature settings or PLF Level Config info
        Dim groupNo As Utilities.Search.Group = GetNumberFeatureSearchGroup(ds.Tables(buttonSchema.ViewName), setTypeCategory)
        ' Reuses the feature model state. The previous DataSet and SearchGroup are removed so this
        ' second request does not return or filter by the first one's values.
        If groupNo IsNot Nothing Then
            If groupNo.Items.Count > 0 Then
                modState.HashTable.Remove("DataSet")
                modState.HashTable.Remove("SearchGroup")
                modState.HashTable.Add("SearchGroup", groupNo)
                ' The caller's NoDropDown choice is passed on to the number-feature request.
                modState.HashTable("NoDropDown") = p_modelState.HashTable("NoDropDown")
                featureDetailed.ProcessRequest(modState, m_UserPrivs)
                ds.Merge(DirectCast(modState.HashTable("DataSet"), DataSet))
            End If
        End If

        ' Display data is loaded by default; callers turn it off by passing DoDisplay False.
        Dim doDisplay As Boolean = True
        If p_modelState.HashTable.ContainsKey("DoDisplay") Then
            doDisplay = p_modelState.GetValueFromHash(Of Boolean)("DoDisplay")
        End If

        If doDisplay Then
            DoDisplayStuff(ds)
        End If

        ' Debug.WriteLine only emits in debug builds, so the timing has no effect in release.
        sw.Stop()
        Debug.WriteLine("Configured Set Button Full Load Milliseconds: " & Convert.ToString(sw.ElapsedMilliseconds))
    End Sub

    ''' <summary>
    ''' Returns an OR group of SetButtonGUID equals x, with one item for each button whose type is
    ''' None, or Nothing when there is no such button.
    ''' </summary>
    Private Function GetFeatureBtnSearchGroup(ByVal buttons As DataTable) As Utilities.Search.Group

        Dim confSetBtn As New Schema.View.ConfiguredSetButton
        Dim resultGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)

        For Each row As DataRow In buttons.Rows
            If CInt(row(confSetBtn.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.None Then
                resultGroup.AddItemToSearch(New Utilities.Search.Item(Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonGUID.ToString, "=", row(Schema.View.ConfiguredSetButton.Fields.SetButtonGUID.ToString), DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If
        Next

        If resultGroup.Items.Count = 0 Then
            Return Nothing
        Else
            Return resultGroup
        End If

    End Function

    ''' <summary>
    ''' Builds an OR of SetButtonGUID items for the Number buttons and wraps it in an AND with the
    ''' feature category. For example, Number buttons A and B with category C give (SetButtonGUID =
    ''' A OR SetButtonGUID = B) AND Category = C. It returns Nothing when there are no Number
    ''' buttons.
    ''' </summary>
    Private Function GetNumberFeatureSearchGroup(ByVal buttons As DataTable, ByVal featureCategory As Unique.DTO.Table.SwitchFeatureCode.FeatureCategory) As Utilities.Search.Group

        Dim confSetBtn As New Schema.View.ConfiguredSetButton
        Dim resultGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.Or)

        For Each row As DataRow In buttons.Rows
            If CInt(row(confSetBtn.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number Then
                resultGroup.AddItemToSearch(New Utilities.Search.Item(Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonGUID.ToString, "=", row(Schema.View.ConfiguredSetButton.Fields.SetButtonGUID.ToString), DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            End If
        Next

        If resultGroup.Items.Count = 0 Then
            Return Nothing
        End If

        Dim featCategory As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        featCategory.AddGroupToSearch(resultGroup)
        featCategory.AddItemToSearch(New Utilities.Search.Item(Schema.View.SetButtonFeaturesDetailed.Fields.Category.ToString, "=", featureCategory, DbType.Int32, "", Utilities.Search.SimpleSqlFunctionType.None))
        Return featCategory

    End Function

    ''' <summary>
    ''' Prepares a new, empty record. The base call runs first, then view defaults are added, then
    ''' the empty feature and BFTN structures are merged in, and finally the display data is loaded.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)
        ' Reads the dataset that the base insert-begin left under "DataSet", so the base call must
        ' come first.
        Dim ds As DataSet = p_modelState.GetValueFromHash(Of DataSet)("DataSet")
        Dim setButtonSchema As New Schema.View.ConfiguredSetButton
        AddDefaults(ds.Tables(setButtonSchema.ViewName))
        Dim setButtonFeature As New SetButtonFeaturesDetailed
        Dim modState As New Utilities.ModelState("SetButtonFeaturesDetailed.INSERT.BEGIN")

        ' The INSERT.BEGIN request returns the empty SetButtonFeaturesDetailed structure, which is
        ' merged so the record can hold feature rows.
        setButtonFeature.ProcessRequest(modState, m_UserPrivs)
        ds.Merge(DirectCast(modState.HashTable("DataSet"), DataSet))

        Dim bftnPerms As New SetButtonBFTN
        Dim bftnPermsMod As New Utilities.ModelState("SetButtonBFTN.INSERT.BEGIN")
        bftnPerms.ProcessRequest(bftnPermsMod, m_UserPrivs)
        ds.Merge(DirectCast(bftnPermsMod.HashTable("DataSet"), DataSet))

        'Load the display info on the first insert so we don't come back and do a full load
        DoDisplayStuff(ds)
    End Sub

    ''' <summary>
    ''' Reloads both type lists from the database on each call and then builds the merged display.
    ''' The lists must be filled before AddButtonDisplaysToDataset reads them.
    ''' </summary>
    Private Sub DoDisplayStuff(ByVal setRecord As DataSet)
        Dim sw As New Stopwatch
        sw.Start()
        LoadSetTypeList()
        LoadSwitchTypeList()

        AddButtonDisplaysToDataset(setRecord)


        sw.Stop()
        Debug.WriteLine("Configured Set Button Display Load Milliseconds: " & Convert.ToString(sw.ElapsedMilliseconds))
    End Sub


    ''' <summary>
    ''' Sets view-column defaults: ApplicationKey "Single", IsListOnly 1, and 0 for button type,
    ''' number, option and device type. Each named column must exist in tbl.
    ''' </summary>
    Private Sub AddDefaults(ByVal tbl As DataTable)
        Dim confSetButtonSchema As New Schema.View.ConfiguredSetButton
        Common.Display.Properties.ColumnDefaultValue(tbl.Columns(confSetButtonSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = 0
        Common.Display.Properties.ColumnDefaultValue(tbl.Columns(confSetButtonSchema.Fn(Schema.View.ConfiguredSetButton.Fields.Button_Number, False))) = 0
        Common.Display.Properties.ColumnDefaultValue(tbl.Columns(confSetButtonSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ButtonOption, False))) = 0
        Common.Display.Properties.ColumnDefaultValue(tbl.Columns(confSetButtonSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ButtonDeviceType, False))) = 0
        Common.Display.Properties.ColumnDefaultValue(tbl.Columns(confSetButtonSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ApplicationKey, False))) = "Single"
        Common.Display.Properties.ColumnDefaultValue(tbl.Columns(confSetButtonSchema.Fn(Schema.View.ConfiguredSetButton.Fields.IsListOnly, False))) = 1
    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Counts Number buttons and their distinct line-properties GUIDs, adding the still-present
    ''' rows (Select() skips deleted ones) to the deleted rows read through their Original version.
    ''' For example, three Number buttons sharing one properties GUID give lineCnt 3 and dirPropCnt
    ''' 1. Three buttons with three different GUIDs give 3 and 3, which Insert treats as one
    ''' properties row per line.
    ''' </summary>
    Private Sub GetNumberPropCounts(ByVal buttons As DataTable, ByRef lineCnt As Integer, ByRef dirPropCnt As Integer)
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        lineCnt = (From n As DataRow In buttons.Select Where CInt(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number).Count + (From n As DataRow In buttons.Select(String.Empty, String.Empty, DataViewRowState.Deleted) Where CInt(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False), DataRowVersion.Original)) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number).Count
        dirPropCnt = (From p As DataRow In buttons.Select() Where CInt(p(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number Select GuidHelper.ObjectToGuid(p(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, False)))).Distinct.Count + (From p As DataRow In buttons.Select(String.Empty, String.Empty, DataViewRowState.Deleted) Where CInt(p(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False), DataRowVersion.Original)) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number Select CType(p(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, False), DataRowVersion.Original), Guid)).Distinct.Count
    End Sub

    ''' <summary>
    ''' Fills the directory-line-properties row, when given, and the directory-line row from the
    ''' view row's columns that belong to those tables, then links the line to its set button. A
    ''' Nothing dirLineProp skips the properties.
    ''' </summary>
    Private Sub InsertUpdateNumber(ByVal btn As DataRow, ByVal dirLine As DataRow, ByVal dirLineProp As DataRow)
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton

        If dirLineProp IsNot Nothing Then
            Dim dirLineSch As New Schema.DirectoryLineProperties
            Dim dirLineFields As IEnumerable(Of Utilities.DBField) = From f In confSetBtnSchema.ViewFields Where f.TableName = dirLineSch.TableName
            For Each field As Utilities.DBField In dirLineFields
                ' The view's own "GUID" column is the set button's, so each table's GUID comes
                ' from its own aliased view column.
                If field.PermName = "GUID" Then
                    dirLineProp(field.PermName) = btn(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirLinePropsGUID, False))
                Else
                    dirLineProp(field.PermName) = btn(field.PermName)
                End If
            Next
        End If

        ' The line fields are copied even when no properties row was given, so every Number button
        ' writes its directory line.
        Dim dirLineSchema As New Schema.DirectoryLine
        Dim dirLineFieldsSH As IEnumerable(Of Utilities.DBField) = From f In confSetBtnSchema.ViewFields Where f.TableName = dirLineSchema.TableName
        For Each field As Utilities.DBField In dirLineFieldsSH
            If field.PermName = "GUID" Then
                dirLine(field.PermName) = btn(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLineGuid, False))
            Else
                dirLine(field.PermName) = btn(field.PermName)
            End If
        Next
        ' As for the group members, the line's link to its set button comes from the button's GUID.
        dirLine(dirLineSchema.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, False)) = btn("GUID")
    End Sub

    ''' <summary>
    ''' Copies every view field that belongs to the SetButton table into btnRow, matched by field
    ''' name.
    ''' </summary>
    Private Sub InsertButton(ByVal btn As DataRow, ByVal btnRow As DataRow)

        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        Dim setBtnSchema As New Schema.SetButton
        Dim setBtnFields As IEnumerable(Of Utilities.DBField) = From f In confSetBtnSchema.ViewFields Where f.TableName = setBtnSchema.TableName
        For Each field As Utilities.DBField In setBtnFields
            btnRow(field.PermName) = btn(field.PermName)
        Next

    End Sub

    ''' <summary>
    ''' Turns one Number view row into set-button, directory-line and, when needed, properties rows
    ''' in the three target datasets. Modified buttons reload their stored rows through SELECT
    ''' requests. Added buttons get new rows. The ByRef addedProp lets calls over a run of buttons
    ''' share one properties row: when lines share properties, the first Added button makes the row
    ''' and sets addedProp, and later buttons then skip it.
    ''' </summary>
    Private Sub ProcessNumber(ByVal button As DataRow, ByVal setButtonDs As DataSet, ByVal dirLineDs As DataSet, ByVal dirLinePropDs As DataSet, ByRef addedProp As Boolean, ByVal onePropToLine As Boolean)

        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        Dim setButtonSchema As New Schema.SetButton
        Dim dirLinePropsSchema As New Schema.DirectoryLineProperties
        Dim dirLineSchema As New Schema.DirectoryLine
        Dim newSetBtnRow As DataRow
        Dim newDirLineRow As DataRow
        Dim newDirLinePropsRow As DataRow = Nothing


        ' An edited button starts from its stored set-button, line and properties rows so the
        ' values copied in become updates.
        If button.RowState = DataRowState.Modified Then
            Dim modState As New Utilities.ModelState("SetButton.SELECT")
            modState.HashTable.Add("NoDropDown", True)
            modState.HashTable.Add("GUID", button("GUID"))
            Dim setBtnDao As New NewSetButton
            setBtnDao.ProcessRequest(modState, m_UserPrivs)
            ' Rows(0) requires the SELECT to find the button; an empty result throws here.
            Dim setBtnRow As DataRow = modState.GetValueFromHash(Of DataSet)("DataSet").Tables(0).Rows(0)
            newSetBtnRow = setBtnRow

            modState = New Utilities.ModelState("DirectoryLine.SELECT")
            modState.HashTable.Add("NoDropDown", True)
            modState.HashTable.Add("GUID", button(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLineGuid, False)))
            Dim dirLineDao As New NewDirectoryLine
            dirLineDao.ProcessRequest(modState, m_UserPrivs)
            Dim dirLineRow As DataRow = modState.GetValueFromHash(Of DataSet)("DataSet").Tables(0).Rows(0)
            newDirLineRow = dirLineRow

            ' The stored properties row is only reloaded when each line has its own or when
            ' addedProp is set, and loading it clears addedProp.
            If onePropToLine OrElse addedProp Then
                modState = New Utilities.ModelState("DirectoryLineProperties.SELECT")
                modState.HashTable.Add("NoDropDown", True)
                modState.HashTable.Add("GUID", button(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, False)))
                Dim dirLinePropsDao As New NewDirectoryLineProperties
                dirLinePropsDao.ProcessRequest(modState, m_UserPrivs)
                Dim dirLinePropsRow As DataRow = modState.GetValueFromHash(Of DataSet)("DataSet").Tables(0).Rows(0)
                newDirLinePropsRow = dirLinePropsRow
                addedProp = False
            End If
        Else
            ' Insert only passes Added or Modified rows, so this branch is for Added buttons.
            newSetBtnRow = setButtonDs.Tables(setButtonSchema.TableName).NewRow
            newDirLineRow = dirLineDs.Tables(dirLineSchema.TableName).NewRow
            ' A new properties row is made for every button when each line has its own, otherwise
            ' only while none has been added yet.
            If onePropToLine OrElse addedProp = False Then
                newDirLinePropsRow = dirLinePropDs.Tables(dirLinePropsSchema.TableName).NewRow
                addedProp = True
            End If
        End If

        InsertButton(button, newSetBtnRow)
        InsertUpdateNumber(button, newDirLineRow, newDirLinePropsRow)

        ' Rows made with NewRow enter their tables as Added.
        If button.RowState = DataRowState.Added Then
            setButtonDs.Tables(0).Rows.Add(newSetBtnRow)
            dirLineDs.Tables(0).Rows.Add(newDirLineRow)
            If newDirLinePropsRow IsNot Nothing Then
                If dirLinePropDs.Tables(0).Rows.Count > 0 Then
                    ' A properties row is skipped when its first column equals that of the first
                    ' row already in the table. For example, with a row keyed X present, a new row
                    ' also keyed X is not added again.
                    If dirLinePropDs.Tables(0).Rows(0)(0).Equals(newDirLinePropsRow(0)) = False Then
                        dirLinePropDs.Tables(0).Rows.Add(newDirLinePropsRow)
                    End If
                Else
                    dirLinePropDs.Tables(0).Rows.Add(newDirLinePropsRow)
                End If

            End If
        Else
            ' ImportRow copies the row with its values and RowState, so reloaded rows carry their
            ' changes into the set-button, line and properties datasets.
            setButtonDs.Tables(0).ImportRow(newSetBtnRow)
            dirLineDs.Tables(0).ImportRow(newDirLineRow)
            If newDirLinePropsRow IsNot Nothing Then
                dirLinePropDs.Tables(0).ImportRow(newDirLinePropsRow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves Added and Modified view rows. The three target DAOs get INSERT.BEGIN datasets and then
    ''' UPDATE action keys. Number buttons without a properties GUID go first and are saved. Then
    ''' Number buttons with one are saved, together with non-Number buttons. Features, BFTN, group
    ''' membership, analog appearances and number changes follow.
    ''' </summary>
    Friend Sub Insert(ByVal modState As Utilities.ModelState, ByVal p_userPrivs As Privileges, ByVal record As DataSet)
        m_UserPrivs = p_userPrivs
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        Dim btnTable As DataTable = record.Tables(confSetBtnSchema.ViewName)
        Dim setButtonSchema As New Schema.SetButton

        Dim setBtnDao As New NewSetButton
        Dim setBtnModState As New Utilities.ModelState("SetButton.INSERT.BEGIN")
        setBtnModState.HashTable.Add("NoDropDown", True)

        setBtnDao.ProcessRequest(setBtnModState, m_UserPrivs)

        ' The same model state is reused; only its action key changes, so later ProcessRequest
        ' calls save the dataset it already holds.
        setBtnModState.ActionKey = "SetButton.UPDATE"
        Dim setBtnDs As DataSet = setBtnModState.GetValueFromHash(Of DataSet)("DataSet")

        Dim dirLinePropsSchema As New Schema.DirectoryLineProperties
        Dim dirLinePropsDao As New NewDirectoryLineProperties
        Dim dirLinePropsModState As New Utilities.ModelState("DirectoryLineProperties.INSERT.BEGIN")
        dirLinePropsModState.HashTable.Add("NoDropDown", True)

        dirLinePropsDao.ProcessRequest(dirLinePropsModState, m_UserPrivs)

        dirLinePropsModState.ActionKey = "DirectoryLineProperties.UPDATE"
        Dim dirLinePropsDs As DataSet = dirLinePropsModState.GetValueFromHash(Of DataSet)("DataSet")

        Dim dirLineSchema As New Schema.DirectoryLine
        Dim dirLineDao As New NewDirectoryLine
        Dim dirLineModState As New Utilities.ModelState("DirectoryLine.INSERT.BEGIN")
        dirLineModState.HashTable.Add("NoDropDown", True)

        dirLineDao.ProcessRequest(dirLineModState, m_UserPrivs)

        dirLineModState.ActionKey = "DirectoryLine.UPDATE"
        Dim dirLineDs As DataSet = dirLineModState.GetValueFromHash(Of DataSet)("DataSet")

        ' First pass: Added or Modified Number buttons with no properties GUID, which need new
        ' properties rows. The query is lazy and is evaluated by the loop below.
        Dim inserts As IEnumerable(Of DataRow) = (From n As DataRow In btnTable.Select Where (n.RowState = DataRowState.Added OrElse n.RowState = DataRowState.Modified) AndAlso CInt(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number AndAlso GuidHelper.IsGuidValueEmpty(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGuid, False))))

        Dim totLineCnt As Integer
        Dim totDirPropCnt As Integer
        GetNumberPropCounts(btnTable, totLineCnt, totDirPropCnt)

        Dim onePropToLine As Boolean = False
        ' Equal counts mean each directory line has its own properties row.
        If totDirPropCnt = totLineCnt Then
            onePropToLine = True
        End If

        Dim addedProp As Boolean = False
        ' When lines share properties and any existing button is present, addedProp starts True,
        ' so Added buttons reuse the existing properties and ProcessNumber creates no new row.
        If onePropToLine = False Then
            'need to check if the user changed the number or prop
            addedProp = (From row As DataRow In btnTable.Select Where row.RowState = DataRowState.Unchanged OrElse row.RowState = DataRowState.Modified).Count > 0
        End If

        For Each btn As DataRow In inserts
            ProcessNumber(btn, setBtnDs, dirLineDs, dirLinePropsDs, addedProp, onePropToLine)
        Next

        ' Set buttons and properties are saved before the directory lines, whose SetButtonGUID
        ' points at the button. AcceptChanges after each save marks rows unchanged so the second
        ' save below does not send them again.
        setBtnDao.ProcessRequest(setBtnModState, m_UserPrivs)
        setBtnDs.AcceptChanges()
        dirLinePropsDao.ProcessRequest(dirLinePropsModState, m_UserPrivs)
        dirLinePropsDs.AcceptChanges()
        dirLineDao.ProcessRequest(dirLineModState, m_UserPrivs)
        dirLineDs.AcceptChanges()

        ' Second pass: Added or Modified Number buttons that already have a properties GUID.
        Dim updates As IEnumerable(Of DataRow) = (From n As DataRow In btnTable.Select Where (n.RowState = DataRowState.Added OrElse n.RowState = DataRowState.Modified) AndAlso CInt(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number AndAlso Not GuidHelper.IsGuidValueEmpty(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGuid, False))))

        For Each btn As DataRow In updates
            ProcessNumber(btn, setBtnDs, dirLineDs, dirLinePropsDs, addedProp, onePropToLine)
        Next

        ' Buttons of every other type need only a set-button row.
        Dim nonNumInserts As IEnumerable(Of DataRow) = From n As DataRow In btnTable.Select Where (n.RowState = DataRowState.Added OrElse n.RowState = DataRowState.Modified) AndAlso CInt(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) <> Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number Select n

        For Each btn As DataRow In nonNumInserts
            Dim newRow As DataRow
            If btn.RowState = DataRowState.Modified Then
                Dim modState2 As New Utilities.ModelState("SetButton.SELECT")
                modState2.HashTable.Add("NoDropDown", True)
                modState2.HashTable.Add("GUID", btn("GUID"))
                setBtnDao.ProcessRequest(modState2, m_UserPrivs)
                Dim setButtonDTO As DataRow = modState2.GetValueFromHash(Of DataSet)("DataSet").Tables(0).Rows(0)
                ' AcceptChanges gives the loaded row a clean original version, so the values
                ' InsertButton writes next leave it Modified.
                setButtonDTO.AcceptChanges()
                newRow = setButtonDTO
            Else
                newRow = setBtnDs.Tables(setButtonSchema.TableName).NewRow
            End If
            InsertButton(btn, newRow)
            If btn.RowState = DataRowState.Added Then
                setBtnDs.Tables(0).Rows.Add(newRow)
            Else
                ' As in ProcessNumber, the edited row is imported with its state, so it is saved as an update.
                setBtnDs.Tables(0).ImportRow(newRow)
            End If
        Next

        ' Second save: only rows added or changed since the AcceptChanges calls above are still
        ' pending. Each dataset is then disposed.
        setBtnDao.ProcessRequest(setBtnModState, m_UserPrivs)
        setBtnDs.Dispose()
        dirLinePropsDao.ProcessRequest(dirLinePropsModState, m_UserPrivs)
        dirLinePropsDs.Dispose()
        dirLineDao.ProcessRequest(dirLineModState, m_UserPrivs)
        dirLineDs.Dispose()

        ' Feature rows are copied into a new dataset and sent as a SetButtonFeatures update.
        If record.Tables.Contains("SetButtonFeaturesDetailed") Then
            Dim srio As New SetButtonFeatures
            Dim newMod As New Utilities.ModelState("SetButtonFeatures.UPDATE")
            Dim ds As New DataSet
            ds.Tables.Add(record.Tables("SetButtonFeaturesDetailed").Copy)
            newMod.HashTable.Add("DataSet", ds)
            srio.ProcessRequest(newMod, m_UserPrivs)
        End If

        ' BFTN rows are written through the base's DoUpdateWithoutDisplay, and only when the copy
        ' has changes.
        If record.Tables.Contains("SetButtonBFTN") Then
            Dim bftnPerms As New SetButtonBFTN
            Dim modState2 As New Utilities.ModelState("SetButtonBFTN.UPDATE")
            Dim ds As New DataSet
            ds.Tables.Add(record.Tables("SetButtonBFTN").Copy)
            If ds.HasChanges Then
                Dim rows As Integer = MyBase.DoUpdateWithoutDisplay(ds.Tables("SetButtonBFTN"), Nothing)
            End If
            If ds IsNot Nothing Then
                ds.Dispose()
            End If
        End If

        ' Group membership runs after buttons and lines are saved, in insert mode (delete False).
        DoAcdGroupManagement(btnTable, False)
        DoIntercomGroupManagement(btnTable, False)
        DoCpuGroupManagment(btnTable, False)

        ' Optional caller-supplied analog-appearance changes.
        If modState.HashTable.Contains("ModifiedAnalogAppearances") AndAlso modState.HashTable("ModifiedAnalogAppearances") IsNot Nothing Then
            Dim modAnalogs As List(Of Common.ModifiedAnalogAppearance) = DirectCast(modState.HashTable("ModifiedAnalogAppearances"), List(Of Common.ModifiedAnalogAppearance))
            DoAnalogAppearances(modAnalogs)
        End If

        ' Maps directory-line GUID to the new number-plan-listing GUID; DoUpdateNumbers applies
        ' each pair.
        If modState.HashTable.ContainsKey("UpdatedNumbers") AndAlso modState.HashTable("UpdatedNumbers") IsNot Nothing Then
            Dim updatedNumbers As Dictionary(Of Guid, Guid) = DirectCast(modState.HashTable("UpdatedNumbers"), Dictionary(Of Guid, Guid))
            DoUpdateNumbers(updatedNumbers)
        End If
    End Sub

    ''' <summary>
    ''' Deletes run first so removed rows, links and properties are cleared before Insert writes the
    ''' Added and Modified rows of the same record.
    ''' </summary>
    Friend Sub Update(ByVal modState As Utilities.ModelState, ByVal p_userPrivs As Privileges, ByVal record As DataSet)
        m_UserPrivs = p_userPrivs
        Delete(modState, p_userPrivs, record)
        Insert(modState, p_userPrivs, record)
    End Sub

    ''' <summary>
    ''' Removes what the record deletes. It sends deleted feature rows, saves BFTN changes and
    ''' clears group links. It deletes directory lines, unused properties, and features and set
    ''' buttons. Then it handles analog appearances and ends billing for the deleted buttons'
    ''' numbers.
    ''' </summary>
    Friend Sub Delete(ByVal modState As Utilities.ModelState, ByVal p_userPrivs As Privileges, ByVal record As DataSet)
        m_UserPrivs = p_userPrivs
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        Dim btnTable As DataTable = record.Tables(confSetBtnSchema.ViewName)

        Dim setbtnFeatures As New SetButtonFeatures
        Dim featureDetailed As New Schema.View.SetButtonFeaturesDetailed

        ' Only deleted feature rows are sent, and only when there are any.
        If record.Tables.Contains(featureDetailed.ViewName) AndAlso record.Tables(featureDetailed.ViewName).GetChanges(DataRowState.Deleted) IsNot Nothing Then
            Dim newMod As New Utilities.ModelState("SetButtonFeatures.UPDATE")
            Dim ds As New DataSet
            ds.Tables.Add(record.Tables("SetButtonFeaturesDetailed").GetChanges(DataRowState.Deleted))
            newMod.HashTable.Add("DataSet", ds)
            setbtnFeatures.ProcessRequest(newMod, m_UserPrivs)

            ' Accepting a deleted row removes it from Rows, so the loop runs backwards to keep
            ' indexes valid, and the removed rows are not sent again when Insert updates features.
            For jj As Integer = record.Tables(featureDetailed.ViewName).Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = record.Tables(featureDetailed.ViewName).Rows(jj)
                If (row.RowState = DataRowState.Deleted) Then
                    row.AcceptChanges()
                End If
            Next
        End If

        Dim bftnPerms As New SetButtonBFTN
        Dim bftnPermsMod As New Utilities.ModelState("SetButtonBFTN.DELETE")
        Dim bftnDs As New DataSet
        Dim rows As Integer
        ' Looking up a missing table by name returns Nothing, so a record without BFTN rows skips
        ' this.
        If record.Tables("SetButtonBFTN") IsNot Nothing Then
            bftnDs.Tables.Add(record.Tables("SetButtonBFTN").Copy)
            If bftnDs.HasChanges Then
                rows = MyBase.DoUpdateWithoutDisplay(bftnDs.Tables("SetButtonBFTN"), Nothing)
            End If
            If bftnDs IsNot Nothing Then
                bftnDs.Dispose()
            End If
        End If

        ' Office-hunt links go before the directory lines below are deleted, and the other groups
        ' run in delete mode.
        DoOfficHuntGroupManagement(btnTable)
        DoAcdGroupManagement(btnTable, True)
        DoIntercomGroupManagement(btnTable, True)
        DoCpuGroupManagment(btnTable, True)

        Dim dirLinePropsSchema As New Schema.DirectoryLineProperties
        Dim dirLinePropsDao As New NewDirectoryLineProperties
        ' The DAO objects set up by these INSERT.BEGIN requests serve the DELETE requests below.
        Dim dirLinePropsModState As New Utilities.ModelState("DirectoryLineProperties.INSERT.BEGIN")

        dirLinePropsDao.ProcessRequest(dirLinePropsModState, m_UserPrivs)

        dirLinePropsModState.ActionKey = "DirectoryLineProperties.UPDATE"
        Dim dirLinePropsDs As DataSet = dirLinePropsModState.GetValueFromHash(Of DataSet)("DataSet")

        Dim dirLineSchema As New Schema.DirectoryLine
        Dim dirLineDao As New NewDirectoryLine

        Dim dirLineModState As New Utilities.ModelState("DirectoryLine.INSERT.BEGIN")
        dirLineDao.ProcessRequest(dirLineModState, m_UserPrivs)

        dirLineModState.ActionKey = "DirectoryLine.UPDATE"
        Dim dirLineDs As DataSet = dirLineModState.GetValueFromHash(Of DataSet)("DataSet")

        ' Deleted Number buttons that had a properties GUID. Deleted rows are read through their
        ' Original version because their current values are gone.
        Dim deleteNumbers As IEnumerable(Of DataRow) = From n As DataRow In btnTable.Select(String.Empty, String.Empty, DataViewRowState.Deleted) Where CInt(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False), DataRowVersion.Original)) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number AndAlso Not GuidHelper.IsGuidValueEmpty(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGuid, False), DataRowVersion.Original))
        For Each button As DataRow In deleteNumbers
            Dim modState2 As New Utilities.ModelState("DirectoryLine.DELETE")
            modState2.HashTable.Add("GUID", button(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLineGuid, False), DataRowVersion.Original))
            dirLineDao.ProcessRequest(modState2, p_userPrivs)
        Next

        ' Deleted Number buttons without a properties GUID. Their listings also get a
        ' date-last-deleted below.
        Dim otherDelete As IEnumerable(Of DataRow) = From n As DataRow In btnTable.Select(String.Empty, String.Empty, DataViewRowState.Deleted) Where CInt(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False), DataRowVersion.Original)) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number AndAlso GuidHelper.IsGuidValueEmpty(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGuid, False), DataRowVersion.Original))
        For Each button As DataRow In otherDelete
            Dim modState2 As New Utilities.ModelState("DirectoryLine.DELETE")
            modState2.HashTable.Add("GUID", button(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLineGuid, False), DataRowVersion.Original))
            dirLineDao.ProcessRequest(modState2, p_userPrivs)
        Next

        ' Uses the DirectoryLine DAO to stamp the listings of the buttons deleted in the second
        ' group.
        Dim dirLineDao2 As New DirectoryLine
        dirLineDao2.DoUpdate_SetDateLastDeletedForNumberPlanListing(
            otherDelete.Select(Function(r) CType(r(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGuid, False), DataRowVersion.Original), Guid)).ToList())

        ' A properties row is deleted only when no remaining Number button uses it. For example,
        ' if A and B share P and A is deleted, P stays; if both are deleted, P goes.
        Dim savedDirLnPROPS As IEnumerable(Of Guid) = (From btn As DataRow In btnTable.Select Where btn.RowState <> DataRowState.Deleted AndAlso CInt(btn(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number Select CType(btn(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, False)), Guid)).Distinct
        Dim deletedLnPROPS As IEnumerable(Of Guid) = (From d As DataRow In btnTable.Select(String.Empty, String.Empty, DataViewRowState.Deleted) Where CInt(d(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False), DataRowVersion.Original)) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number Select CType(d(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, False), DataRowVersion.Original), Guid)).Distinct
        For Each propGuid As Guid In deletedLnPROPS
            If Not savedDirLnPROPS.Contains(propGuid) Then
                Dim deleteMod As New Utilities.ModelState("DirectoryLineProperties.DELETE")
                deleteMod.HashTable.Add("GUID", propGuid)
                dirLinePropsDao.ProcessRequest(deleteMod, p_userPrivs)
            End If
        Next

        ' For each deleted button, its feature rows are deleted before the set-button row those
        ' features point to through SetButtonGUID.
        For Each btn As DataRow In btnTable.Select(String.Empty, String.Empty, DataViewRowState.Deleted)
            Dim setButtonGuid As Guid = GuidHelper.ObjectToGuid(btn("GUID", DataRowVersion.Original))

            Dim setButtonDTO As DTO.Table.SetButton.DTOBasic = Unique.CoreBase.Root.DAOCore _
                .DAODataCommand _
                .CommonQuery(Of DTO.Table.SetButton.DTOBasic) _
                .Single(setButtonGuid)

            Dim featureDTOs As List(Of DTO.Table.SetButtonFeatures.DTOBasic) = Unique.CoreBase.Root.DAOCore _
                .DAODataCommand _
                .CommonQuery(Of DTO.Table.SetButtonFeatures.DTOBasic) _
                .List(setButtonGuid, "SetButtonGUID")

            For Each featureDTO As DTO.Table.SetButtonFeatures.DTOBasic In featureDTOs
                Unique.CoreBase.Root.DAOCore _
                    .DAODataCommand _
                    .CommonTableQuery(Of DTO.Table.SetButtonFeatures.DTOBasic) _
                    .Delete(featureDTO)
            Next

            Unique.CoreBase.Root.DAOCore _
                .DAODataCommand _
                .CommonTableQuery(Of DTO.Table.SetButton.DTOBasic) _
                .Delete(setButtonDTO)
        Next

        ' Analog changes are also applied on delete.
        If modState.HashTable.Contains("ModifiedAnalogAppearances") Then
            Dim modAnalogs As List(Of Common.ModifiedAnalogAppearance) = DirectCast(modState.HashTable("ModifiedAnalogAppearances"), List(Of Common.ModifiedAnalogAppearance))
            DoAnalogAppearances(modAnalogs)
        End If

        ' Ends billing for the numbers of deleted buttons once the deletes are done.
        Delete_SetEndDateForRelatedCallAccounts(btnTable, confSetBtnSchema)
    End Sub

    ''' <summary>
    ''' Gathers the number-plan-listing GUIDs of deleted buttons, dropping duplicates through the
    ''' HashSet. For each non-empty GUID it loads the listing and its number plan, then sets the
    ''' billing end date for that directory number at the plan's primary billing site. Two deleted
    ''' buttons on one listing cause one billing call.
    ''' </summary>
    Private Sub Delete_SetEndDateForRelatedCallAccounts(
        dtButtons As DataTable,
        confBtnSch As Schema.View.ConfiguredSetButton
    )

        Dim numberGuids As New HashSet(Of Guid)

        Dim colNumberPlanListingGuid As String =
            confBtnSch.Fn(Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGuid, False)

        For Each row As DataRow In dtButtons.Rows
            ' Only deleted rows count; their values are read from the Original version because a
            ' deleted row has no current version.
            If Not (row.RowState = DataRowState.Deleted) Then
                Continue For
            End If

            numberGuids.Add(GuidHelper.ObjectToGuid(row(colNumberPlanListingGuid, DataRowVersion.Original)))
        Next

        ' Both loaders are disposed together when the loop ends or throws.
        Using dtoLoader As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.NumberPlanListing.DTOBasic),
              dtoBilling As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.NumberPlanMain.DTOBasic)

            For Each numberGuid As Guid In numberGuids
                ' Buttons with no listing give Guid.Empty, which is skipped.
                If numberGuid = Guid.Empty Then
                    Continue For
                End If

                Dim dtoNumberPlanListing As DTO.Table.NumberPlanListing.DTOBasic =
                    dtoLoader.ForceLoadDataByGuid(numberGuid)

                Dim dtoNumberPlanMain As DTO.Table.NumberPlanMain.DTOBasic =
                    dtoBilling.ForceLoadDataByGuid(dtoNumberPlanListing.NumberPlanGUID)

                Framework.BilledAssignment.Data.BillingEndDateManager.SetBillingEndDateForBilling(
                    dtoNumberPlanListing.DirectoryNumber,
                    dtoNumberPlanMain.PrimaryBillingSiteGUID)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' For each modified analog appearance it finds the set and the number's dial-plan type. A
    ''' standard number with no switch throws. When a switch exists it sets the hybrid status, True
    ''' on delete and False otherwise. Deleted feature rows are then sent on this DAO's connection
    ''' and transaction.
    ''' </summary>
    Private Sub DoAnalogAppearances(ByVal modAnalogs As List(Of Common.ModifiedAnalogAppearance))
        Dim setMainDao As New SetMain
        Dim dirLineDao As New DirectoryLineListings
        Dim numberPlanLstDao As New NumberPlanListing
        Dim numberPlanDao As New NumberPlan
        For jj As Integer = 0 To modAnalogs.Count - 1
            Dim mdo As Common.ModifiedAnalogAppearance = modAnalogs(jj)
            ' The set and switch lookups use this object's Connection and Transaction, while the
            ' three number-plan lookups pass Nothing.
            Dim setMainGuid As Guid = setMainDao.GetSetMainGuid(mdo.PrimaryDirectoryLineGuid, Connection, Transaction)
            Dim numberPlanListingGuid As Guid = dirLineDao.GetNumberPlanListingGUIDByDirectoryLineGUID(mdo.PrimaryDirectoryLineGuid, Nothing, Nothing)
            Dim numberPlanGuid As Guid = numberPlanLstDao.GetNumberPlanGUIDByNumberPlanListingGUID(numberPlanListingGuid, Nothing, Nothing)
            Dim numberPlanType As Byte = numberPlanDao.GetNumberPlanTypeByNumberPlanGUID(numberPlanGuid, Nothing, Nothing)
            Dim isStdNumber As Boolean = False
            ' Only the Standard dial plan needs a switch.
            If numberPlanType = Unique.DTO.Table.NumberPlanMain.DialPlanType.Standard Then
                isStdNumber = True
            End If
            Dim switchGuid As Guid = setMainDao.GetSwitchGuidBySetMainGuid(setMainGuid, Connection, Transaction)
            ' A non-standard number without a switch skips the hybrid update but still processes
            ' its feature rows.
            If switchGuid = Guid.Empty Then
                If isStdNumber = True Then
                    Throw New IndexOutOfRangeException("Unable to locate the set record for the selected number. Standard numbers require a valid Switch.")
                End If

            Else
                If mdo.Action = Common.ModifiedAnalogAppearance.AddOrDelete.Delete Then
                    setMainDao.UpdateHybridStatus(setMainGuid, switchGuid, True, Connection, Transaction)
                Else
                    setMainDao.UpdateHybridStatus(setMainGuid, switchGuid, False, Connection, Transaction)
                End If
            End If

            ' Only deleted feature rows are sent, together with the current transaction and
            ' connection.
            If mdo.SetButtonFeaturesTable IsNot Nothing Then
                Dim setBtnFeatureSrio As New SetButtonFeatures
                Dim modState As New Utilities.ModelState("SetButtonFeatures.UPDATE")
                Dim ds As New DataSet
                ds.Tables.Add(mdo.SetButtonFeaturesTable.Copy)
                If ds.GetChanges(DataRowState.Deleted) IsNot Nothing Then
                    modState = New Utilities.ModelState("SetButtonFeatures.UPDATE")
                    modState.HashTable.Add("DataSet", ds.GetChanges(DataRowState.Deleted))
                    modState.HashTable.Add("DBTransaction", Transaction)
                    modState.HashTable.Add("DBConnection", Connection)
                    setBtnFeatureSrio.ProcessRequest(modState, m_UserPrivs)
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' For each pair runs UPDATE DirectoryLine SET NumberPlanListingGUID = value WHERE GUID = key
    ''' AND NumberPlanListingGUID &lt;&gt; value. For example, line L1 on N1 mapped to N2 is
    ''' updated, and a line already on N2 is left alone. In SQL a NULL listing fails the &lt;&gt;
    ''' test, so such lines are not updated.
    ''' </summary>
    Private Sub DoUpdateNumbers(ByVal updatedNumbers As Dictionary(Of Guid, Guid))
        Using prd As New DAOHelper(Nothing, Nothing, Nothing)
            Dim dirLineSch As New Schema.DirectoryLine
            For Each knvp As KeyValuePair(Of Guid, Guid) In updatedNumbers
                Dim qry As New DAOHelper.DAOCommandBuilder(prd)
                qry.AddRawSQLText(String.Format("update {0} set {1} = ", dirLineSch.TableName, dirLineSch.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False)))
                qry.AddSQLParameter(dirLineSch.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False), knvp.Value, DbType.Guid)
                qry.AddRawSQLText(String.Format(" where {0} = ", dirLineSch.Fn(Schema.DirectoryLine.Fields.GUID, False)))
                qry.AddSQLParameter(dirLineSch.Fn(Schema.DirectoryLine.Fields.GUID, False), knvp.Key, DbType.Guid)
                qry.AddRawSQLText(String.Format(" and {0} <> ", dirLineSch.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False)))
                ' Parameter names must be unique in a command, so the second use of the same value
                ' gets a "_1" suffix.
                qry.AddSQLParameter(String.Format("{0}_1", dirLineSch.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False)), knvp.Value, DbType.Guid)
                Using cmd As System.Data.Common.DbCommand = qry.BuildDbCommand(True)
                    prd.DB.ExecuteNonQuery(cmd)
                End Using
            Next
        End Using
    End Sub

#End Region

#Region "Group"

    ''' <summary>
    ''' Copies one button row into a new group-member row for the group being managed.
    ''' </summary>
    Private Delegate Sub InsertGroupDelegate(ByVal btn As DataRow, ByVal grpMem As DataRow)

    ''' <summary>
    ''' Keeps one group's membership in step with the buttons. In insert mode it selects Added or
    ''' Modified rows of groupType and Number rows with a member GUID. It deletes old memberships at
    ''' once, collects new member rows, and sends one insert. In delete mode it removes members of
    ''' deleted buttons and of edited Number buttons whose member GUID was cleared.
    ''' </summary>
    Private Sub DoGroupManagement(ByVal buttons As DataTable, ByVal delete As Boolean, ByVal actions As Unique.CoreBase.ActionBase.IActionBasic, ByVal dao As DAOBase, ByVal grpSchema As Utilities.IClsDataDefinition, ByVal fieldToCheck As String, ByVal groupType As Schema.View.ConfiguredSetButton.ConfiguredSetButtonType, ByVal insertDelegate As InsertGroupDelegate, ByVal groupfieldToCheck As String)
        Dim confButton As New Schema.View.ConfiguredSetButton

        If delete = False Then
            ' INSERT.BEGIN supplies the empty member dataset that new rows are added to.
            Dim modelState As New Utilities.ModelState(actions.InsertBeginKey)
            modelState.HashTable.Add("NoDropDown", True)
            dao.ProcessRequest(modelState, m_UserPrivs)
            Dim ds As DataSet = modelState.GetValueFromHash(Of DataSet)("DataSet")
            ' For ACD the group type is Number, so both halves of the OR pick Number rows.
            Dim getProfileAccounts As IEnumerable(Of DataRow) = (From n As DataRow In buttons.Select Where (CInt(n(confButton.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = groupType AndAlso (n.RowState = DataRowState.Added OrElse n.RowState = DataRowState.Modified)) OrElse (CInt(n(confButton.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number AndAlso (n.RowState = DataRowState.Added OrElse n.RowState = DataRowState.Modified) AndAlso Not GuidHelper.IsGuidValueEmpty(n(fieldToCheck)))).Distinct

            Dim doUpdate As Boolean = False
            For Each row As DataRow In getProfileAccounts
                Dim doInsert As Boolean = False
                Dim doDelete As Boolean = False
                ' A new button with a member GUID becomes a new member.
                If row.RowState = DataRowState.Added AndAlso Not GuidHelper.IsGuidValueEmpty(row(fieldToCheck)) Then
                    doInsert = True
                Else
                    'If the account is different or the user is changing the account from something to nothing
                    If (row.HasVersion(DataRowVersion.Original) AndAlso row.Item(fieldToCheck, DataRowVersion.Original) Is System.DBNull.Value AndAlso row(fieldToCheck) IsNot System.DBNull.Value) Then
                        ' The member GUID went from DBNull to a value, so a member is added.
                        doInsert = True
                    ElseIf row.HasVersion(DataRowVersion.Original) AndAlso row.Item(fieldToCheck, DataRowVersion.Original) IsNot System.DBNull.Value AndAlso row(fieldToCheck) Is System.DBNull.Value Then
                        doDelete = True
                    ElseIf row.HasVersion(DataRowVersion.Original) AndAlso GuidHelper.ObjectToGuid(row.Item(groupfieldToCheck, DataRowVersion.Original)) <> GuidHelper.ObjectToGuid(row(groupfieldToCheck)) Then
                        doInsert = True
                        doDelete = True
                    End If
                End If
                ' The old member is deleted before the replacement is queued for insert.
                If doDelete = True Then
                    Dim deleteModState As New Utilities.ModelState(actions.DeleteKey)
                    deleteModState.HashTable.Add("GUID", row(fieldToCheck, DataRowVersion.Original))
                    dao.ProcessRequest(deleteModState, m_UserPrivs)
                End If
                If doInsert = True Then
                    Dim newRow As DataRow = ds.Tables(grpSchema.TableOrViewName).NewRow
                    insertDelegate.Invoke(row, newRow)
                    ds.Tables(grpSchema.TableOrViewName).Rows.Add(newRow)
                End If
            Next

            ' The insert request is sent only when at least one member row was added, using the
            ' same model state and its dataset.
            If ds.Tables(grpSchema.TableOrViewName).Rows.Count > 0 Then
                modelState.ActionKey = actions.InsertKey
                dao.ProcessRequest(modelState, m_UserPrivs)
            End If

            ds.Dispose()
        Else
            Dim deleteModState As Utilities.ModelState
            ' Deleted rows with an original member GUID, plus Modified Number rows whose member
            ' GUID is now empty.
            Dim getProfileAccounts As IEnumerable(Of DataRow) = (From n As DataRow In buttons.Select(String.Empty, String.Empty, DataViewRowState.Deleted) Where Not GuidHelper.IsGuidValueEmpty(n(fieldToCheck, DataRowVersion.Original))).Concat(From m As DataRow In buttons.Select Where m.RowState <> DataRowState.Deleted AndAlso m.RowState <> DataRowState.Detached AndAlso CInt(m(confButton.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False))) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number AndAlso m.RowState = DataRowState.Modified AndAlso GuidHelper.IsGuidValueEmpty(m(fieldToCheck))).Distinct

            For Each row As DataRow In getProfileAccounts
                Dim doDelete As Boolean = False
                ' Deleted rows read the member GUID from the Original version.
                If row.RowState = DataRowState.Deleted AndAlso Not GuidHelper.IsGuidValueEmpty(row(fieldToCheck, DataRowVersion.Original)) Then
                    doDelete = True
                ElseIf row.Item(fieldToCheck, DataRowVersion.Original) IsNot System.DBNull.Value AndAlso row(fieldToCheck) Is System.DBNull.Value Then
                    doDelete = True
                End If
                If doDelete = True Then
                    deleteModState = New Utilities.ModelState(actions.DeleteKey)
                    deleteModState.HashTable.Add("GUID", row.Item(fieldToCheck, DataRowVersion.Original))
                    dao.ProcessRequest(deleteModState, m_UserPrivs)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills an intercom member row from the view's intercom columns, taking its GUID from
    ''' IntercomGroupMemberGUID and linking it to the button's GUID.
    ''' </summary>
    Private Sub InsertIntercom(ByVal btn As DataRow, ByVal int As DataRow)
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        Dim intSchema As New Schema.IntercomGroupMember
        Dim intFields As IEnumerable(Of Utilities.DBField) = From f In confSetBtnSchema.ViewFields Where f.TableName = intSchema.TableName
        For Each field As Utilities.DBField In intFields
            If field.PermName = "GUID" Then
                int(field.PermName) = btn(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.IntercomGroupMemberGUID, False))
            Else
                int(field.PermName) = btn(field.PermName)
            End If
        Next
        int(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.SetButtonGuid, False)) = btn("GUID")
    End Sub

    ''' <summary>
    ''' Intercom membership comes from Intercom buttons and from Number buttons with an intercom
    ''' member GUID.
    ''' </summary>
    Private Sub DoIntercomGroupManagement(ByVal buttons As DataTable, ByVal delete As Boolean)
        DoGroupManagement(buttons, delete, New Common.Actions.IntercomGroupMember, New IntercomGroupMember, New Schema.IntercomGroupMember, Schema.View.ConfiguredSetButton.Fields.IntercomGroupMemberGUID.ToString, Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Intercom, AddressOf InsertIntercom, Schema.View.ConfiguredSetButton.Fields.IntercomGroupMemberGuid.ToString)
    End Sub

    ''' <summary>
    ''' Fills a call-pickup member row from the view's call-pickup columns, taking its GUID from
    ''' CallPickUpGroupMemberGUID and linking it to the button's GUID.
    ''' </summary>
    Private Sub InsertCpu(ByVal btn As DataRow, ByVal cpu As DataRow)
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        Dim accSch As New Schema.CallPickUpGroupMember
        Dim accFields As IEnumerable(Of Utilities.DBField) = From f In confSetBtnSchema.ViewFields Where f.TableName = accSch.TableName
        For Each field As Utilities.DBField In accFields
            If field.PermName = "GUID" Then
                cpu(field.PermName) = btn(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.CallPickUpGroupMemberGUID, False))
            Else
                cpu(field.PermName) = btn(field.PermName)
            End If
        Next
        cpu(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.SetButtonGuid, False)) = btn("GUID")
    End Sub

    ''' <summary>
    ''' Call-pickup membership comes from CPU buttons and from Number buttons with a call-pickup
    ''' member GUID.
    ''' </summary>
    Private Sub DoCpuGroupManagment(ByVal buttons As DataTable, ByVal delete As Boolean)
        DoGroupManagement(buttons, delete, New Common.Actions.CallPickUpGroupMember, New CallPickUpGroupMember, New Schema.CallPickUpGroupMember, Schema.View.ConfiguredSetButton.Fields.CallPickUpGroupMemberGUID.ToString, Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.CPU, AddressOf InsertCpu, Schema.View.ConfiguredSetButton.Fields.CallPickupGroupMemberGuid.ToString)
    End Sub

    ''' <summary>
    ''' Fills an ACD member row, which is linked to the button's directory line rather than its set
    ''' button, and always stores IsListOnly False.
    ''' </summary>
    Private Sub InsertAcd(ByVal btn As DataRow, ByVal acd As DataRow)
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        Dim acdSch As New Schema.AutomaticCallDistributionMember
        Dim acdFields As IEnumerable(Of Utilities.DBField) = From f In confSetBtnSchema.ViewFields Where f.TableName = acdSch.TableName
        For Each field As Utilities.DBField In acdFields
            If field.PermName = "GUID" Then
                acd(field.PermName) = btn(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.AutomaticCallDistributionMemberGUID, False))
            Else
                acd(field.PermName) = btn(field.PermName)
            End If
        Next
        acd(acdSch.Fn(Schema.AutomaticCallDistributionMember.Fields.DirLineGUID, False)) = btn(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLineGuid, False))
        acd(acdSch.Fn(Schema.AutomaticCallDistributionMember.Fields.IsListOnly, False)) = False
    End Sub

    ''' <summary>
    ''' ACD membership is managed only for Number buttons, since groupType is Number.
    ''' </summary>
    Protected Sub DoAcdGroupManagement(
        ByVal buttons As DataTable,
        ByVal delete As Boolean
    )

        DoGroupManagement(
            buttons,
            delete,
            New Common.Actions.AutomaticCallDistributionMember,
            New AutomaticCallDistributionMember,
            New Schema.AutomaticCallDistributionMember,
            Schema.View.ConfiguredSetButton.Fields.AutomaticCallDistributionMemberGUID.ToString,
            Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number,
            AddressOf InsertAcd,
            Schema.View.ConfiguredSetButton.Fields.AutomaticCallDistributionMemberGuid.ToString)
    End Sub

    ''' <summary>
    ''' For each deleted Number button, sends OfficeHuntGroupMember.DELETE.ByNumber with the
    ''' original directory-line GUID. Delete calls this before the directory lines themselves are
    ''' deleted.
    ''' </summary>
    Private Sub DoOfficHuntGroupManagement(ByVal buttons As DataTable)
        Dim confSetBtnSchema As New Schema.View.ConfiguredSetButton
        Dim btns As IEnumerable(Of DataRow) = (From n As DataRow In buttons.Select(String.Empty, String.Empty, DataViewRowState.Deleted) Where CInt(n(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False), DataRowVersion.Original)) = Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number Select n)
        For Each btn As DataRow In btns
            Dim btnGuid As Guid = DirectCast(btn.Item(confSetBtnSchema.Fn(Schema.View.ConfiguredSetButton.Fields.DirectoryLineGuid, False), DataRowVersion.Original), Guid)
            Dim huntModState As New Utilities.ModelState("OfficeHuntGroupMember.DELETE.ByNumber")
            huntModState.HashTable("GUID") = btnGuid
            Dim huntDao As New OfficeHuntGroupMember
            huntDao.ProcessRequest(huntModState, m_UserPrivs)
        Next
    End Sub

#End Region


End Class
