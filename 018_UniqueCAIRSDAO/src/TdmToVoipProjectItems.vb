' Manages the items of a TDM-to-VoIP conversion project, where each item ties a TDM set
' (SetMainGuid) to the VoIP number it will get and to options for copying facilities, copying
' accounting and moving equipment. Inserts build items from the sets a configured-sets search
' returns, and for each number ask the target VoIP switch whether it already exists, choosing the
' lookup by the switch's type. Custom action keys route to reads that put a DataTable or DataSet
' into the ModelState hash table, writes that save edited rows or reset failed ones, and deletes
' that clear an item's error rows before the item. Conversion_Status travels as text in display
' data and as a byte from 0 to 3 in storage.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Lib.Model.Display
Imports Unique.DTO.Table.Switch
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion

Public Class TdmToVoipProjectItems
    Inherits DAOBase

#Region "Ctor.  Settings"
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim settingsVal As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.TdmToVoipProjectItems(), _
                                                             "TdmToVoipProjectItems")
        settingsVal.ParentGuidFieldName = Common.Schema.TDMToVoipProjectItems.Fields.ProjectGuid.ToString()
        settingsVal.Displays.InsertUpdate = "TdmToVoipProjectItems.InsertUpdate"
        settingsVal.Displays.List = "TdmToVoipProjectItems.List"
        settingsVal.PrimarySortField = Common.Schema.TDMToVoipProjectItems.Fields.GUID.ToString()
        settingsVal.SourceSchema = New Common.Schema.TDMToVoipProjectItems()
        Return settingsVal
    End Function
#End Region

    ''' <summary>
    ''' Dispatches on the exact action key string, and any other key throws using the InvalidAction
    ''' resource text.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal ms As Utilities.ModelState)
        Select Case ms.ActionKey
            Case "TdmToVoipProjectItems.LIST.GetItemsForBulkProject"
                ' Order matters here: the checkbox pass reads the table the first call leaves
                ' under "DataTable", and it does nothing if no table with rows is present.
                GetExistingItemsForBulkProject(ms)
                GetExistingItemsListForCheckbox(ms)
            Case "TdmToVoipProjectItems.UPDATE.DoSaveChangedItems"
                DoSaveChangedItems(ms)
            Case "TdmToVoipProjectItems.UPDATE.UpdateExistingList"
                UpdateExistingList(ms)
            Case "TdmToVoipProjectItems.DELETE.RemoveItems"
                RemoveItemsFromGuidList(ms)
            Case "TdmToVoipProjectItems.DELETE.FindAndRemoveNonExistentTdmNumbers"
                FindAndRemoveDeletedTdmNumbersInProject(ms)
            Case "TdmToVoipProjectItems.LIST.ShowFailedItems"
                ShowFailedItems(ms)
            Case "TdmToVoipProjectItems.UPDATE.ResetErrorConversionStatuses"
                ResetErrorConversionStatuses(ms)
            Case Else
                Throw New Exception(String.Format(My.Resources.InvalidAction, ms.ActionKey))
        End Select
    End Sub

    ''' <summary>
    ''' Expects ImportNumberParameters under "TdmToVoipData" and the search group under
    ''' "SearchController_SearchGroup", and creates one project item for each distinct set GUID the
    ''' search returns.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        Dim importParamas As ImportNumberParameters = CType(p_modelState.HashTable("TdmToVoipData"), ImportNumberParameters)
        Dim mainSearchGrp As SearchGroup = CType(p_modelState.HashTable("SearchController_SearchGroup"), SearchGroup)
        Dim fullList As Dictionary(Of Guid, String) = GetFullListFromDbBasedOnSearchParams(importParamas, mainSearchGrp)
        ' The switch type is read once here and reused for every number's existence check in the
        ' loop.
        Dim voipSwitchType As SwitchType = GetSwitchTypeFromGuid(importParamas.VoipSwitchGuid)


        For Each kvp In fullList
            Dim projectItem As New TDMToVoipProjectItem
            projectItem.GUID = Guid.NewGuid()
            projectItem.ProjectGuid = importParamas.ProjectGuid
            projectItem.SetMainGuid = kvp.Key
            projectItem.VoIP_Number = kvp.Value
            ' Set to True when the number already exists on the target switch;
            ' IsExistingInVoipSwitch decides which switch types are checked.
            projectItem.Convert_To_Existing_VoIP_Number = IsExistingInVoipSwitch(importParamas.VoipSwitchGuid, kvp.Value, voipSwitchType)
            projectItem.Copy_Facilities = importParamas.CopyFacilities
            projectItem.Copy_Accounting = importParamas.CopyAccounting
            projectItem.Move_Equipment = importParamas.MoveEquipment
            ' New items start at status 0 and selected, which is the same state
            ' ResetErrorStatusQuery puts failed items back into.
            projectItem.Conversion_Status = 0
            projectItem.Selected = True
            ' A SqlException from one save does not stop the loop, so the remaining items are
            ' still attempted.
            Try

                projectItem.Save()
            Catch ex As SqlException
                Dim msg = ex.Message
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Only CiscoVG248 and AS5300 switches are looked up, and for any other type the number counts
    ''' as not existing, which leaves Convert_To_Existing_VoIP_Number False.
    ''' </summary>
    Private Function IsExistingInVoipSwitch(ByVal voipSwitchGuid As Guid, voipNumber As String, voipType As SwitchType) As Boolean
        Select Case voipType
            Case SwitchType.CiscoVG248
                Return IsExistingCiscoSet(voipSwitchGuid, voipNumber)
            Case SwitchType.AS5300
                Return IsExistingAs5300Set(voipSwitchGuid, voipNumber)
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Matches on both switch and User_Directory_Number, so the same number on a different AS5300
    ''' switch does not count.
    ''' </summary>
    Private Function IsExistingAs5300Set(ByVal voipSwitchGuid As Guid, voipNumber As String) As Boolean
        Dim phone = [Lib].Model.Display.AS5300Phone.FirstOrDefault(
            $"WHERE {NameOf(Common.Schema.AS5300Phone.Fields.SwitchGUID)} = @0 AND {NameOf(Common.Schema.AS5300Phone.Fields.User_Directory_Number)} = @1",
            voipSwitchGuid, voipNumber)

        Return If(phone Is Nothing, False, True)
    End Function

    ''' <summary>
    ''' Works like IsExistingAs5300Set, but matches Directory_Number within the given Cisco switch.
    ''' </summary>
    Private Function IsExistingCiscoSet(ByVal voipSwitchGuid As Guid, voipNumber As String) As Boolean
        Dim directory = [Lib].Model.Display.CiscoDirectory.FirstOrDefault(
            $"WHERE {NameOf(Common.Schema.CiscoDirectory.Fields.SwitchGUID)} = @0 AND {NameOf(Common.Schema.CiscoDirectory.Fields.Directory_Number)} = @1",
            voipSwitchGuid, voipNumber)

        Return If(directory Is Nothing, False, True)

    End Function

    ''' <summary>
    ''' Runs the Switch DAO's SELECT with the caller's privileges and casts the first row's
    ''' Switch_Type to the enum; the GUID must name an existing switch, because an empty result has
    ''' no Rows(0).
    ''' </summary>
    Public Function GetSwitchTypeFromGuid(ByVal voipSwitchGuid As Guid) As SwitchType
        Dim switchMs As New ModelState("Switch.SELECT")
        switchMs.HashTable("GUID") = voipSwitchGuid
        Dim switchDal As DAO.Switch = New DAO.Switch()
        switchDal.ProcessRequest(switchMs, m_UserPrivs)
        Dim dt As DataTable = CType(switchMs.HashTable("DataSet"), DataSet).Tables(0)
        Return DirectCast(dt.Rows(0)("Switch_Type"), SwitchType)
    End Function

    ''' <summary>
    ''' Replays the user's current search group and text against the ConfiguredSetsLocation.List
    ''' display, filtered by the user's privileges, and maps each set GUID to its Primary_Number.
    ''' </summary>
    Private Function GetFullListFromDbBasedOnSearchParams(ByVal insertParams As ImportNumberParameters, ByVal mainSearchGrp As SearchGroup) As Dictionary(Of Guid, String)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DisplayBuilder(helper, "ConfiguredSetsLocation.List")
        Dim connection As DbConnection = builder.Fill_InitConnection()

        Dim builderHelper As New DisplayBuilderHelper()
        Dim tempState As ModelState = New ModelState("ConfiguredSetsLocation.LIST")
        tempState.HashTable("SearchController_SearchGroup") = mainSearchGrp
        tempState.HashTable("SearchController_SearchText") = insertParams.SearchText
        Dim returnDictionary As New Dictionary(Of Guid, String)

        Try
            Using reader As DbDataReader = builderHelper.ExecuteReaderByUserPrivileges(tempState, _
                                                                                       connection, _
                                                                                       "ConfiguredSetsLocation.List", _
                                                                                       m_UserPrivs, _
                                                                                       CType(Nothing, String))
                While reader.Read()
                    Dim guidKey As Guid = GuidHelper.ObjectToGuid(reader("GUID").ToString())
                    Dim voipNumber As String = reader("Primary_Number").ToString()
                    ' A set can come back on several rows, and the first number read wins; for
                    ' example, rows (G, "1001") then (G, "1002") leave G mapped to "1001".
                    If Not returnDictionary.ContainsKey(guidKey) Then returnDictionary.Add(guidKey, voipNumber)
                End While
            End Using
        Catch ex As Exception
            Throw
        End Try
        Return returnDictionary
    End Function

    ''' <summary>
    ''' Loads every item of the project given in ms.HashTable("GUID") from the all-data view,
    ''' ordered by Old_Number, and stores the table under "DataTable"; on failure it stores ErrorMsg
    ''' instead and leaves no table.
    ''' </summary>
    Private Sub GetExistingItemsForBulkProject(ByVal ms As ModelState)
        Dim projectGuid As Guid = GuidHelper.ObjectToGuid(ms.HashTable("GUID"))
        Dim allDataSchema As New TdmToVoipProjectItemsAllData()

        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)
        cmdBuilder.AddRawSQLText($"SELECT * FROM {allDataSchema.ViewName} WHERE ")
        cmdBuilder.AddSQLExpression(TdmToVoipProjectItemsAllData.Fields.ProjectGuid.ToString(), _
                                    "=", _
                                    projectGuid, _
                                    DbType.Guid)
        cmdBuilder.AddRawSQLText($" ORDER BY {NameOf(TdmToVoipProjectItemsAllData.Fields.Old_Number)}")
        If True Then
            Dim command As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Try
                Dim ds As DataSet = helper.DB.ExecuteDataSet(command)
                ds.Tables(0).TableName = allDataSchema.ViewName
                ms.HashTable("DataTable") = ds.Tables(0)
            Catch ex As Exception
                ms.HashTable("ErrorMsg") = $"Error retrieving data:{Environment.NewLine}{ex.Message}"
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes back every row of the edited table, changed or not, by building an item from its
    ''' columns and calling Update; each row must carry all the listed columns, with non-null values
    ''' in the Boolean ones for the casts to succeed.
    ''' </summary>
    Private Sub DoSaveChangedItems(ByVal ms As ModelState)

        Dim itemsTable As DataTable = CType(ms.HashTable("DataTable"), DataTable)
        For Each drow As DataRow In itemsTable.Rows
            Dim pItem As New TDMToVoipProjectItem
            pItem.GUID = GuidHelper.ObjectToGuid(drow("GUID".ToString()))
            pItem.ProjectGuid = GuidHelper.ObjectToGuid(drow("ProjectGuid".ToString()))
            pItem.SetMainGuid = GuidHelper.ObjectToGuid(drow("SetMainGuid".ToString()))
            ' The display's New_Number column is what gets stored as the item's VoIP_Number.
            pItem.VoIP_Number = drow("New_Number").ToString()

            ' The view shows status as text, so it is turned back into the stored byte here.
            pItem.Conversion_Status = GetTranslatedConversionStatus(drow("Conversion_Status".ToString()).ToString())
            pItem.Convert_To_Existing_VoIP_Number = CType(drow("Convert_To_Existing_VoIP_Number"), Boolean)
            pItem.Copy_Facilities = CType(drow("Copy_Facilities"), Boolean)
            pItem.Copy_Accounting = CType(drow("Copy_Accounting"), Boolean)
            pItem.Move_Equipment = CType(drow("Move_Equipment"), Boolean)
            pItem.Selected = CType(drow("Selected"), Boolean)


            pItem.Update()
        Next
    End Sub

    ''' <summary>
    ''' Maps text to a status code without regard to case: "Converted" gives 1, "Error preventing
    ''' conversion" gives 2, "Converted with warnings" gives 3, and any other text gives 0.
    ''' </summary>
    Private Function GetTranslatedConversionStatus(ByVal strValue As String) As Byte
        Select Case strValue.ToUpper()
            Case "CONVERTED" : Return 1
            Case "ERROR PREVENTING CONVERSION" : Return 2
            Case "CONVERTED WITH WARNINGS" : Return 3
            Case Else : Return 0
        End Select
    End Function


    ''' <summary>
    ''' Brings each row's Convert_To_Existing_VoIP_Number into line with what the target switch
    ''' holds now, updating both the displayed row and the stored item.
    ''' </summary>
    Private Sub GetExistingItemsListForCheckbox(ByVal ms As ModelState)
        Dim itemsTable As DataTable = CType(ms.HashTable("DataTable"), DataTable)
        If itemsTable IsNot Nothing AndAlso itemsTable.Rows.Count > 0 Then
            ' Every row is taken to belong to the first row's project, so that project's target
            ' switch is used for the whole table.
            Dim voipSwitchGuid = GetToSwitchGuidFromProjectId(CType(itemsTable.Rows(0).Item("ProjectGuid"), Guid))
            Dim voipSwitchType As SwitchType = GetSwitchTypeFromGuid(voipSwitchGuid)

            For Each tDMToVoipProjectItemsData As DataRow In itemsTable.Rows

                ' The status text is upper-cased and trimmed before the comparison, so " Converted
                ' " is also skipped, while rows with warnings or errors are still rechecked.
                If tDMToVoipProjectItemsData("Conversion_Status").ToString().ToUpper().Trim() = "CONVERTED" Then Continue For

                Dim voipNumber = tDMToVoipProjectItemsData("New_Number").ToString()
                Dim inTrySetting As Boolean
                ' A value that does not parse as a Boolean counts as False.
                Boolean.TryParse(tDMToVoipProjectItemsData("Convert_To_Existing_VoIP_Number").ToString(), inTrySetting)
                Dim dbSetting As Boolean = IsExistingInVoipSwitch(voipSwitchGuid, voipNumber, voipSwitchType)
                ' Rows whose flag already matches the switch are skipped, so only mismatches lead
                ' to a database write.
                If (inTrySetting = dbSetting) Then Continue For
                ' to flip the selection, (db indicates they should be different)
                Dim itemGuid = CType(tDMToVoipProjectItemsData("GUID"), Guid)
                Dim pItem = TDMToVoipProjectItem.FirstOrDefault($" Where {NameOf(Common.Schema.TDMToVoipProjectItems.Fields.GUID)} = @0 ",
                                                                itemGuid)

                ' The new value is the negation of the stored item's flag, not the switch result
                ' itself. For example, if the row says False, the switch has the number (True) and
                ' the stored item says False, then both the row and the item become True.
                Dim newSetting As Boolean = Not pItem.Convert_To_Existing_VoIP_Number
                tDMToVoipProjectItemsData("Convert_To_Existing_VoIP_Number") = newSetting
                pItem.Convert_To_Existing_VoIP_Number = newSetting
                pItem.Update()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Looks the project up in the TdmToVoipProjectToSwitch view and returns its target switch
    ''' GUID, so the project must have a row there.
    ''' </summary>
    Private Function GetToSwitchGuidFromProjectId(ByVal projectGuid As Guid) As Guid
        Dim projectItem =
                Unique.Lib.Model.Display.TdmToVoipProjectToSwitch.FirstOrDefault($" Where {NameOf(Common.Schema.View.TdmToVoipProjectToSwitch.Fields.GUID)} = @0 ",
                                                                                 projectGuid)
        Return projectItem.To_SwitchGuid
    End Function

    ''' <summary>
    ''' Checks each number in "ListOfSomeType" against the switch in "SwitchGUID" and returns a map
    ''' of number to exists-flag under "ExistingData".
    ''' </summary>
    Private Sub UpdateExistingList(ByVal ms As ModelState)
        Dim listOfSomeType As List(Of String) = CType(ms.HashTable("ListOfSomeType"), List(Of String))
        Dim switchGuid As Guid = CType(ms.HashTable("SwitchGUID"), Guid)
        Dim voipSwitchType As SwitchType = GetSwitchTypeFromGuid(switchGuid)
        Dim populatedList As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)

        For Each numberKey In listOfSomeType
            ' Uses indexer assignment rather than Add, so a repeated number just overwrites its
            ' entry; for example, ["100","100"] yields one key.
            populatedList.Item(numberKey) = IsExistingInVoipSwitch(switchGuid, numberKey, voipSwitchType)
        Next
        ms.HashTable("ExistingData") = populatedList


    End Sub

    ''' <summary>
    ''' Deletes each listed item's error rows before the item itself, so no error row is left
    ''' referring to a removed item.
    ''' </summary>
    Private Sub RemoveItemsFromGuidList(ByVal ms As ModelState)
        Dim listOfSomeType As List(Of Guid) = CType(ms.HashTable("GUIDList"), List(Of Guid))
        For Each projectItemGuid In listOfSomeType
            DeleteFromProjectItemErrors(projectItemGuid)
            DeleteFromProjectItem(projectItemGuid)
        Next
    End Sub

    ''' <summary>
    ''' Removes the project's items whose set GUID no longer appears in PrimaryNumberOnSet. Their
    ''' error rows are deleted one by one first, and then a single DELETE with the same NOT IN
    ''' condition removes the items.
    ''' </summary>
    Private Sub FindAndRemoveDeletedTdmNumbersInProject(ByVal ms As ModelState)
        Dim toVspProjectGuid As Guid = CType(ms.HashTable("GUID"), Guid)
        Dim deletedSetItems = TDMToVoipProjectItem.Fetch($"WHERE {NameOf(Common.Schema.TDMToVoipProjectItems.Fields.ProjectGuid)} = @0 AND {NameOf(Common.Schema.TDMToVoipProjectItems.Fields.SetMainGuid)} NOT IN (SELECT {NameOf(Common.Schema.View.PrimaryNumberOnSet.Fields.GUID)} FROM {NameOf(Common.Schema.View.PrimaryNumberOnSet)}) ",
                                                         toVspProjectGuid)
        For Each deletedSetItem In deletedSetItems
            DeleteFromProjectItemErrors(deletedSetItem.GUID)
        Next
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)
        cmdBuilder = RemoveDeletedTdmNumbersInProjectQuery(cmdBuilder, toVspProjectGuid)
        Dim command = cmdBuilder.BuildDbCommand(True)
        helper.DB.ExecuteNonQuery(command)
    End Sub

    ''' <summary>
    ''' Builds DELETE FROM TDMToVoipProjectItems WHERE ProjectGuid = parameter AND SetMainGuid NOT
    ''' IN (SELECT GUID FROM PrimaryNumberOnSet). Table and column names come from NameOf, so the
    ''' schema class names must match the database names.
    ''' </summary>
    Private Function RemoveDeletedTdmNumbersInProjectQuery(ByVal Sql As DAOHelper.DAOCommandBuilder,
                                                           ByVal projectGuid As Guid) _
        As DAOHelper.DAOCommandBuilder
        Dim itemSchema = New Common.Schema.TDMToVoipProjectItems()
        Sql.AddRawSQLText("")
        Sql.AddRawSQLText($" DELETE FROM {NameOf(Common.Schema.TDMToVoipProjectItems)} ")
        Sql.AddWhereClause()
        Sql.AddSQLExpression(itemSchema.Fn(Common.Schema.TDMToVoipProjectItems.Fields.ProjectGuid, True),
                             "=",
                             projectGuid, DbType.Guid)
        Sql.AddRawSQLText($" AND {NameOf(Common.Schema.TDMToVoipProjectItems)}.{NameOf(Common.Schema.TDMToVoipProjectItems.Fields.SetMainGuid)} NOT IN ( ")
        Sql.AddRawSQLText($" SELECT {NameOf(Common.Schema.View.PrimaryNumberOnSet)}.{NameOf(Common.Schema.View.PrimaryNumberOnSet.Fields.GUID)} ")
        Sql.AddRawSQLText($" FROM {NameOf(Common.Schema.View.PrimaryNumberOnSet)} )")
        Return Sql
    End Function

    ''' <summary>
    ''' Lists error messages and call stacks for the project's items, with old and new numbers from
    ''' the all-data view. Rows flagged Warning_Only are left out, and the DataSet goes under
    ''' "DataSet", or the message under ErrorMsg.
    ''' </summary>
    Private Sub ShowFailedItems(ByVal ms As ModelState)
        Dim projectGuid As Guid = CType(ms.HashTable("GUID"), Guid)
        Dim projecItemError As New TDMToVoipProjectErrors()
        Dim projectItemAllData As New TdmToVoipProjectItemsAllData()
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)
        cmdBuilder.AddRawSQLText($" SELECT {NameOf(TdmToVoipProjectItemsAllData)}.{NameOf(TdmToVoipProjectItemsAllData.Fields.Old_Number)}, {NameOf(TdmToVoipProjectItemsAllData)}.{NameOf(TdmToVoipProjectItemsAllData.Fields.New_Number)},
            {NameOf(TDMToVoipProjectErrors)}.{NameOf(TDMToVoipProjectErrors.Fields.Error_Message)}, {NameOf(TDMToVoipProjectErrors)}.{NameOf(TDMToVoipProjectErrors.Fields.Advanced_Call_Stack)} 
            FROM {NameOf(TDMToVoipProjectErrors)}
            LEFT JOIN {NameOf(TdmToVoipProjectItemsAllData)} on {NameOf(TDMToVoipProjectErrors)}.{NameOf(TDMToVoipProjectErrors.Fields.ProjectItemGuid)}
            = {NameOf(TdmToVoipProjectItemsAllData)}.{NameOf(TdmToVoipProjectItemsAllData.Fields.GUID)}
            WHERE ")
        ' The project filter is on the joined view's column, so error rows with no matching item
        ' do not appear.
        cmdBuilder.AddSQLExpression(projectItemAllData.Fn(TdmToVoipProjectItemsAllData.Fields.ProjectGuid, True),
                                    "=",
                                    projectGuid,
                                    DbType.Guid)

        cmdBuilder.AddAndClause()
        cmdBuilder.AddSQLExpression($"{NameOf(TDMToVoipProjectErrors)}.{NameOf(TDMToVoipProjectErrors.Fields.Warning_Only)}",
                                    "=",
                                    0,
                                    DbType.Byte)

        If True Then
            Dim command As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
            Try
                Dim ds As DataSet = helper.DB.ExecuteDataSet(command)
                ms.HashTable("DataSet") = ds
            Catch ex As Exception
                ms.HashTable("ErrorMsg") = $"Error retrieving data:{Environment.NewLine}{ex.Message}"
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Puts every item of the project that is in error back to status 0 and selected, the same
    ''' state DoInsert gives new items.
    ''' </summary>
    Private Sub ResetErrorConversionStatuses(ByVal ms As ModelState)
        Dim projectGuid As Guid = CType(ms.HashTable("GUID"), Guid)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)
        cmdBuilder = ResetErrorStatusQuery(cmdBuilder, projectGuid)
        Dim command = cmdBuilder.BuildDbCommand(True)
        helper.DB.ExecuteNonQuery(command)
    End Sub

    ''' <summary>
    ''' Builds UPDATE TDMToVoipProjectItems SET Conversion_Status = 0, Select_Item = 1 WHERE
    ''' ProjectGuid = parameter AND Conversion_Status = 2. Status 2 is the code for "Error
    ''' preventing conversion", so converted items and items converted with warnings keep their
    ''' status.
    ''' </summary>
    Private Function ResetErrorStatusQuery(ByVal Sql As DAOHelper.DAOCommandBuilder,
                                           ByVal projectGuid As Guid) As DAOHelper.DAOCommandBuilder
        Dim itemSchema = New Common.Schema.TDMToVoipProjectItems()
        Sql.AddRawSQLText("")
        Sql.AddRawSQLText($" UPDATE {NameOf(Common.Schema.TDMToVoipProjectItems)} ")
        Sql.AddRawSQLText(" SET ")
        Sql.AddSQLExpression(itemSchema.Fn(Common.Schema.TDMToVoipProjectItems.Fields.Conversion_Status, True),
                             "=",
                             0, DbType.Byte)
        Sql.AddRawSQLText(" , ")
        Sql.AddSQLExpression(itemSchema.Fn(Common.Schema.TDMToVoipProjectItems.Fields.Select_Item, True),
                             "=",
                             1, DbType.Byte)
        Sql.AddWhereClause()
        Sql.AddSQLExpression(itemSchema.Fn(Common.Schema.TDMToVoipProjectItems.Fields.ProjectGuid, True),
                             "=",
                             projectGuid, DbType.Guid)
        Sql.AddAndClause()
        Sql.AddSQLExpression(itemSchema.Fn(Common.Schema.TDMToVoipProjectItems.Fields.Conversion_Status, True),
                             "=",
                             2, DbType.Byte)
        Return Sql
    End Function

    ''' <summary>
    ''' Fetches all error rows for the item and deletes them one at a time, so an item with no
    ''' errors leaves nothing to do.
    ''' </summary>
    Private Sub DeleteFromProjectItemErrors(ByVal pItemGuid As Guid)
        Dim pIemError = TDMToVoipProjectError.Fetch($"WHERE {NameOf(TDMToVoipProjectErrors.Fields.ProjectItemGuid)} = @0 ",
                                        pItemGuid)
        For Each pProjectItemError In pIemError
            pProjectItemError.Delete()
        Next
    End Sub

    ''' <summary>
    ''' Deletes by GUID alone, through a new instance whose only set value is the key.
    ''' </summary>
    Private Sub DeleteFromProjectItem(ByVal pItemGuid As Guid)
        Dim pItem As New TDMToVoipProjectItem
        pItem.GUID = pItemGuid
        pItem.Delete()
    End Sub

End Class
