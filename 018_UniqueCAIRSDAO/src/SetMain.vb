' Implements the data-access class for set records: it dispatches custom action keys, loads and
' updates sets, lists set devices by ownership, maintains temporary button feature additions and
' removes orphaned or partial sets. Most requests arrive as a ModelState whose HashTable carries
' the inputs and receives the outputs, so callers and these methods share state through its keys
' ("GUID", "DataSet", "ReturnValue", "Features", "PrimaryBilledName" and others). Standard insert,
' update, delete and select go through the DAOBase overrides, which first take the caller's
' transaction and connection from the HashTable. Custom keys are routed by ManageCustomActionKey
' to private handlers. Those handlers build SQL with DAOHelper or IDAOManager command builders and
' usually run outside that transaction.
Imports Unique.CoreBase.Root.RaiseErrorHelper
Imports System.Data.OracleClient
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.StringManip
Imports Unique.Utilities.Search
Imports Unique.Utilities.SortHelper
Imports Unique.Utilities.GuidHelper
Imports Unique.Utilities.ConvHelper
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.DAO.Oracle.OracleHelper
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Operands
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.Utils
Imports Unique.DTO
Imports Unique.DTO.View
Imports Unique.DTO.Table


''' <summary>
''' Data-access object for SetMain rows; its behaviour is configured by the DAOBaseHelper that
''' Settings builds, and parts of that helper are changed at run time by Do_InsertBeginImport and
''' SetSubscriber.
''' </summary>
Public Class SetMain
    Inherits DAOBase


    ''' <summary>
    ''' The parameterless constructor and the privileges constructor both take their configuration
    ''' from Settings, so they share one SetMain setup; the second overload lets a caller supply its
    ''' own helper instead.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Public Sub New(ByVal setts As DAOBaseHelper)
        MyBase.New(setts)
    End Sub
    ''' <summary>
    ''' The privileges passed here become m_UserPrivs, which SetSubscriber, GetDropDowns and the
    ''' ownership list pass to builders that filter by user rights.
    ''' </summary>
    Public Sub New(ByVal privileges As Privileges)
        MyBase.New(Settings)
        m_UserPrivs = privileges
    End Sub

    ''' <summary>
    ''' Builds a fresh DAOBaseHelper on each call, so changes that one instance makes to its
    ''' m_settings do not leak into helpers built for other instances.
    ''' </summary>
    Protected Shared Function Settings() As DAOBaseHelper
        Dim setts As DAOBaseHelper
        'NOTE: Best if 'actionClass' defined immediately before create of Setts object
        Dim actionClass As IActionClass = New Actions.SetMain
        ' The action class is handed to the helper together with the "SetMain" name that
        ' identifies this DAO's actions.
        setts = New DAOBaseHelper(actionClass, "SetMain")
        setts.SourceSchema = New Schema.SetMain
        ' Assignments point at a set through their SetGUID column; the base class uses this field
        ' name to find the assignments that belong to a set.
        setts.AssignmentGUIDFieldName = Schema.Assignment.Fields.SetGUID.ToString
        setts.BilledAssignmentAssocSchema = New Schema.BilledAssignmentSetMainAssoc
        ' The billed-assignment association schema is used for deletes only, which is why
        ' SetSubscriber can clear it without affecting its own update path.
        setts.UseBilledAssignmentSchemaForDeleteOnly = True
        setts.Displays.InsertUpdate = "SetMain.InsertUpdate"
        setts.Displays.List = "SetMain.List"
        Return setts
    End Function


    ''' <summary>
    ''' Routes each custom action key to its handler; any key not listed here falls through to the
    ''' base class, so a new key must be added as a Case before it can reach a handler in this
    ''' class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

        Dim ActionKey As String
        ActionKey = p_modelState.ActionKey

        ' Matching is an exact, case-sensitive string comparison against the full key, for example
        ' "SetMain.LIST.ByOwnership".
        Select Case ActionKey
            Case "SetMain.INSERT.BEGIN.Import"
                Do_InsertBeginImport(p_modelState)

            Case "SetMain.LIST.ByOwnership"
                DoListByOwnership(p_modelState)
            Case "SetMain.LIST.AllDeviceNumbers"
                DoListAllDeviceNumbers(p_modelState)
            Case "SetMain.UPDATE.SetSubscriber"
                SetSubscriber(p_modelState)

            Case "SetMain.SELECT.IsLastHybridDigitalAppearance"
                Do_IsLastHybridDigitalAppearance(p_modelState)

            Case "SetMain.DELETE.RemovePartialsSetsFromFromPorts" ' For repair only
                Do_RemovePartialsSetsFromFromPorts(p_modelState)

            Case "SetMain.UPDATE.UpdateTempFeaturesAdds"
                Do_UpdateTempFeaturesAdds(p_modelState)

            Case "SetMain.LIST.ListTempFeaturesAdds"
                Do_ListTempFeaturesAdds(p_modelState)

            Case "SetMain.LIST.ListTempFeaturesAddsForSet"
                Do_ListTempFeaturesAddsForSet(p_modelState)

            Case "SetMain.LIST.CompareAssignedButtonsToVirtualButtons"
                Do_CompareAssignedButtonsToVirtualButtons(p_modelState)

            Case "SetMain.DELETE.RemoveOrphanSetMainandRelatedRecords"
                Do_RemoveOrphanSetMainandRelatedRecords(p_modelState)

            Case "SetMain.SELECT.LookupNumberPlanListingOrigin"
                Do_GetSetTypeForAppearance(p_modelState)

            ' Unmatched keys go to DAOBase, which owns the generic actions.
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Switches the insert/update display to the import variant and then runs the base insert-begin
    ''' directly, skipping this class's DoInsertBegin override.
    ''' </summary>
    Private Sub Do_InsertBeginImport(ByVal p_modelState As Utilities.ModelState)
        ' The change is written into m_settings and is not reset, so later insert/update calls on
        ' the same instance also use the import display.
        m_settings.Displays.InsertUpdate = "SetMain.InsertUpdate.Import"
        MyBase.DoInsertBegin(p_modelState)
    End Sub


    ''' <summary>
    ''' Ordinary insert-begin path: the base class prepares the insert and the DataSet it leaves in
    ''' the HashTable is then read back.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)
        Dim dsMain As DataSet
        dsMain = p_modelState.HashTable("DataSet")
        'Comment regarding primary number on set
        'Notice that, when a user clicks the add to a number to a switch list (link on the switch detail)
        'they are prompted for the number only field as well as the flag for set type (primary flag is for lines, not sets)
    End Sub

    ''' <summary>
    ''' Supplies the primary name and parent site for billed-assignment handling; the name comes
    ''' from the "PrimaryBilledName" key, which DoSelect fills through GetPrimaryBilledName.
    ''' </summary>
    Protected Overrides Function BilledAssignment_GetPrimaryNameFieldValue(ByVal dsMain As System.Data.DataSet, ByVal p_modelState As Utilities.ModelState) As BilledAssignmentParentNameAndGuid
        Dim nameAndGuid As BilledAssignmentParentNameAndGuid = New BilledAssignmentParentNameAndGuid
        Dim primaryName As String = ObjectToString(p_modelState.HashTable("PrimaryBilledName"))
        ' With no primary name there is nothing to bill against, so the result is flagged
        ' DataNotFound and returned without a site GUID.
        If primaryName = String.Empty Then
            nameAndGuid.DataNotFound = True
            Return nameAndGuid
        End If
        nameAndGuid.PrimaryName = primaryName
        'Since the main parent GUID (set GUID) has not necessarily been set yet, it c'ant be used
        'The sites GUID is captured though so we can look up the built set GUID (SetMain.Setmain = null)
        If Unique.Utilities.ADOMod.IsDatasetWithRows(dsMain) Then
            Dim dt As DataTable = dsMain.Tables(0)
            Dim siteGuidName As String = Schema.SetMain.Fields.SiteGUID.ToString
            If dt.Columns.Contains(siteGuidName) Then
                Dim dr As DataRow = dt.Rows(0)
                ' For example, a first row with SiteGUID = S gives PrimaryName from the HashTable
                ' and SiteGUID = S, which the base class can use to find the set that was built.
                nameAndGuid.SiteGUID = ObjectToGuid(dr(siteGuidName))
            End If
        End If
        Return nameAndGuid
    End Function

    ''' <summary>
    ''' Picks up the caller's transaction and connection before the base delete runs, so the delete
    ''' and any helper here that reads Me.Transaction or Me.Connection take part in the same unit of
    ''' work.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        ' Both keys must hold values of the expected types; a missing key leaves the property at
        ' whatever the HashTable returns for it.
        Transaction = p_ModelState.HashTable("DBTransaction")
        Connection = p_ModelState.HashTable("DBConnection")
        MyBase.DoDelete(p_ModelState)
    End Sub

    ''' <summary>
    ''' Same transaction hand-off as DoDelete, applied before the base insert.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoInsert(p_modelState)
    End Sub
    ''' <summary>
    ''' Same transaction hand-off as DoDelete, applied before the base update.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoUpdate(p_modelState)
    End Sub
    ''' <summary>
    ''' Changes only the subscriber on an existing set: it loads the set's insert/update display by
    ''' the "Device" GUID, overwrites SubscriberGUID and sends the DataSet through the standard
    ''' update.
    ''' </summary>
    Private Sub SetSubscriber(ByVal p_modelState As Utilities.ModelState)
        'Collect assignment existing values
        'Since there is difference between the criteria needed for an insert/update
        'vs listing, a special method is created to build the display and modify as needed
        Dim deviceGuid As Guid = p_modelState.HashTable("Device")
        ' "Device" holds the set GUID used as the "GUID" key of the display lookup, and
        ' "SubscriberGUID" holds the new owner; both must be Guid values.
        Dim subscriberGuid As Guid = p_modelState.HashTable("SubscriberGUID")


        Dim displayBuilder As DisplayBuilderHelper
        displayBuilder = New DisplayBuilderHelper
        ' Tells the display builder not to load extended properties, so only the SetMain columns
        ' are loaded for the update.
        p_modelState.HashTable("SkipExtendedProperties") = True
        ' The display is built with the user's privileges, so a user whose rights hide the record
        ' gets no row to edit.
        Dim assignDS As DataSet = displayBuilder.BuildDisplayDataByUserPrivileges("SetMain.InsertUpdate", m_UserPrivs, deviceGuid, "GUID", Nothing, p_modelState, Nothing)
        'assignDS contains only one record or nothing

        Dim dt As DataTable = assignDS.Tables("SetMain")
        ' Requires the "SetMain" table to have at least one row; with no matching set, Rows(0)
        ' throws before anything is updated.
        dt.Rows(0).Item(Schema.SetMain.Fields.SubscriberGUID.ToString) = subscriberGuid
        'Update subscriberGuid

        'Update the assignment
        p_modelState.HashTable.Add("DataSet", assignDS)
        'Important: Clear since any billed assoc that belongs to the assignment should be maintained.
        m_settings.BilledAssignmentAssocSchema = Nothing
        'Call the insert/update in the standard way
        MyBase.DoUpdate(p_modelState)

    End Sub
    ''' <summary>
    ''' After the base select, looks up the set's primary directory number so that
    ''' BilledAssignment_GetPrimaryNameFieldValue can later read it from "PrimaryBilledName".
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        ' The lookup uses the "GUID" key, which must hold a Guid; a set with no primary number
        ' stores an empty string.
        p_modelState.HashTable.Add("PrimaryBilledName", SetMain.GetPrimaryBilledName(p_modelState.HashTable("GUID")))
    End Sub

    ''' <summary>
    ''' Adds set drop-down data to the given DataSet through the "SetManagement.SELECT" action,
    ''' restricted to the given switch.
    ''' </summary>
    Public Sub GetDropDowns(ByVal ds As DataSet, ByVal switchGuid As Guid, ByVal p_modelState As Utilities.ModelState)
        Dim setm As Schema.SetMain
        setm = New Schema.SetMain

        ' This method should put in the dropdowns for Set guid and port guid
        Dim dropDownBuilder As New DropDowns(ds, setm.TableName, m_UserPrivs, p_modelState)
        Dim searchGroup As New Search.Group(Search.SearchOperator.And)
        ' The switch GUID is passed as an ambiguous parent, so the drop-down builder limits the
        ' choices to records under that switch rather than matching a named column.
        searchGroup.AmbiguousParentSearchGuid = switchGuid
        dropDownBuilder.BuildDropDown("SetManagement.SELECT", setm, Nothing, searchGroup, p_modelState, Nothing, False)
    End Sub

    ''' <summary>
    ''' Public entry for the ownership list; SubscriberGUID is the field the caller must supply.
    ''' </summary>
    Public Sub DoListByOwnership(ByVal p_modelState As Utilities.ModelState)
        DoListByOwnership_Execute(p_modelState, Schema.View.SetDeviceByOwner.Fields.SubscriberGUID)
    End Sub
    ''' <summary>
    ''' Friend overload for other DAOs: it replaces m_UserPrivs with the caller's privileges and
    ''' lets the caller choose which field is mandatory.
    ''' </summary>
    Friend Sub DoListByOwnership(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Privileges, ByVal primarySearchField As Schema.View.SetDeviceByOwner.Fields)
        m_UserPrivs = p_userPrivs
        DoListByOwnership_Execute(p_modelState, primarySearchField)
    End Sub
    ''' <summary>
    ''' Builds an OR search over up to four SetDeviceByOwner fields taken from the HashTable and
    ''' lists "Assignment.ListSetDeviceByOwner" ordered by Directory_Number.
    ''' </summary>
    Private Sub DoListByOwnership_Execute(ByVal p_modelState As Utilities.ModelState, ByVal primarySearchField As Schema.View.SetDeviceByOwner.Fields)
        ' Because the group uses OR, each extra field supplied widens the result instead of
        ' narrowing it; the mandatory primary field only ensures that at least one owner criterion
        ' is present.
        Dim searchGroup As New Group(SearchOperator.Or)
        Dim fieldDeviceTypeGUID As String = Schema.View.SetDeviceByOwner.Fields.TCOGuid.ToString
        Dim fieldSiteGUID As String = Schema.View.SetDeviceByOwner.Fields.SiteGUID.ToString
        Dim fieldDeviceNumberGUID As String = Schema.View.SetDeviceByOwner.Fields.SubscriberGUID.ToString
        Dim fieldGroupGUID As String = Schema.View.SetDeviceByOwner.Fields.OrganizationGUID.ToString

        DoListByOwnership_AddSearchCriteria(p_modelState, searchGroup, fieldDeviceTypeGUID, primarySearchField.ToString)
        DoListByOwnership_AddSearchCriteria(p_modelState, searchGroup, fieldSiteGUID, primarySearchField.ToString)
        DoListByOwnership_AddSearchCriteria(p_modelState, searchGroup, fieldDeviceNumberGUID, primarySearchField.ToString)
        DoListByOwnership_AddSearchCriteria(p_modelState, searchGroup, fieldGroupGUID, primarySearchField.ToString)
        ' If no field was present the list is refused rather than run without a filter.
        If searchGroup.Items.Count = 0 Then
            Throw New Exception("No criteria specified.  Failed to load set device list.")
        End If
        Dim order As String
        ' For example, with SubscriberGUID = A and SiteGUID empty in the HashTable, the search
        ' becomes SubscriberGUID = A OR SiteGUID IS NULL, ordered by Directory_Number.
        order = "ORDER BY " + Schema.View.SetDeviceByOwner.Fields.Directory_Number.ToString
        Me.DoList(p_modelState, searchGroup, "Assignment.ListSetDeviceByOwner", order, Nothing)
    End Sub
    ''' <summary>
    ''' Adds one field's criterion when the HashTable has that key, and throws when the key is
    ''' absent and the field is the one the caller made mandatory.
    ''' </summary>
    Private Sub DoListByOwnership_AddSearchCriteria(ByVal p_modelState As Utilities.ModelState, ByVal searchGroup As Search.Group, ByVal fieldName As String, ByVal primarySearchField As String)

        Dim criteria As Object
        If p_modelState.HashTable.Contains(fieldName) Then
            criteria = p_modelState.HashTable(fieldName)
            ' An empty GUID value is read as "no owner" and becomes an IS NULL test rather than an
            ' equality test.
            If IsGuidValueEmpty(criteria) Then
                searchGroup.AddItemToSearch(New Item(fieldName, " IS ", DBNull.Value, DbType.Guid, "", SimpleSqlFunctionType.None))
            Else
                searchGroup.AddItemToSearch(New Item(fieldName, "=", criteria, DbType.Guid, "", SimpleSqlFunctionType.None))
            End If
        ElseIf primarySearchField = fieldName Then
            ' Thrown only for the primary field; other absent fields are skipped without comment.
            Throw New AccessViolationException("Results must be limited by " + fieldName)
        End If
    End Sub

    ''' <summary>
    ''' Runs an unfiltered SELECT * on the ListAllDeviceNumbers view, stores the result under
    ''' "DataSet", then calls DoList with an empty OR group ordered by the phone-type column.
    ''' </summary>
    Public Sub DoListAllDeviceNumbers(ByVal p_modelState As Utilities.ModelState)
        Dim searchGroup As New Group(SearchOperator.Or)
        Dim listSchema As DTO.View.ListAllDeviceNumbers.SchemaName = New DTO.View.ListAllDeviceNumbers.SchemaName
        Dim dbHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim build = New DAOHelper.DAOCommandBuilder(dbHelper)
        ' The statement has no WHERE clause, so every row of the view is read.
        build.AddRawSQLText("SELECT * FROM " & listSchema.TableOrViewName)
        Dim ds As DataSet = dbHelper.DB.ExecuteDataSet(build.BuildDbCommand(True))
        ' "DataSet" is placed in the HashTable before DoList runs, so DoList sees it there.
        p_modelState.HashTable.Add("DataSet", ds)
        Me.DoList(p_modelState, searchGroup, "Assignment.ListListAllDeviceNumbers", "ORDER BY " & listSchema.FnPhoneType(False), Nothing)
    End Sub

    ''' <summary>
    ''' Returns the Directory_Number that PrimaryNumberOnSet holds for the set, or an empty string
    ''' when no row or a NULL value comes back.
    ''' </summary>
    Public Shared Function GetPrimaryBilledName(ByVal setGuid As Guid) As String
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim build As DAOHelper.DAOCommandBuilder
        build = New DAOHelper.DAOCommandBuilder(dbHelper)
        build.AddRawSQLText("SELECT " + Schema.View.PrimaryNumberOnSet.Fields.Directory_Number.ToString + " FROM PrimaryNumberOnSet WHERE ")
        build.AddSQLExpression(Schema.View.PrimaryNumberOnSet.Fields.GUID.ToString, "=", setGuid, DbType.Guid)
        Dim value As Object = dbHelper.DB.ExecuteScalar(build.BuildDbCommand(True))
        ' An empty string here becomes DataNotFound in BilledAssignment_GetPrimaryNameFieldValue.
        If value Is DBNull.Value OrElse value Is Nothing Then
            value = ""
        End If
        Return value.ToString
    End Function

    ''' <summary>
    ''' Reads Primary_Number_Button for one set straight from SetMain.
    ''' </summary>
    Public Shared Function GetPrimaryNumberButton(ByVal setGuid As Guid) As Integer
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim build As DAOHelper.DAOCommandBuilder
        build = New DAOHelper.DAOCommandBuilder(dbHelper)
        build.AddRawSQLText("SELECT " & Schema.SetMain.Fields.Primary_Number_Button.ToString & " FROM SetMain WHERE ")
        build.AddSQLExpression(Schema.SetMain.Fields.GUID.ToString, "=", setGuid, DbType.Guid)
        Dim value As Object = dbHelper.DB.ExecuteScalar(build.BuildDbCommand(True))
        ' -1 marks a set that has no row or no button value; callers can test for it because
        ' button values are not negative.
        If value Is DBNull.Value OrElse value Is Nothing Then
            value = -1
        End If
        Return value
    End Function


    ''' <summary>
    ''' Maps a directory-line GUID to its set GUID through the SetMainToDirectoryLine view,
    ''' optionally inside the caller's connection and transaction.
    ''' </summary>
    Friend Function GetSetMainGuid(ByVal dlGuid As Guid, Optional ByVal connection As DbConnection = Nothing, Optional ByVal transaction As DbTransaction = Nothing) As Guid
        Dim dbHelper As New DAOHelper(Nothing, transaction, connection)
        Dim build As DAOHelper.DAOCommandBuilder
        build = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim setMainToDirLine As New Schema.View.SetMainToDirectoryLine
        build.AddRawSQLText("SELECT " + setMainToDirLine.Fn(Schema.View.SetMainToDirectoryLine.Fields.SetMainGUID, False) + " FROM " + setMainToDirLine.ViewName + " WHERE ")
        build.AddSQLExpression(setMainToDirLine.Fn(Schema.View.SetMainToDirectoryLine.Fields.GUID, False), "=", dlGuid, DbType.Guid)
        Dim cmd As DbCommand = build.BuildDbCommand(True)
        Dim id1 As Object = dbHelper.DB.ExecuteScalar(cmd)
        ' No matching row is treated as an error, so callers always get a real set GUID back or an
        ' exception.
        If id1 Is Nothing OrElse id1 Is DBNull.Value Then
            Throw New IndexOutOfRangeException("Unable to locate the set record for the selected number")
        End If
        Return id1
    End Function

    ''' <summary>
    ''' Reads SwitchGUID for a set, optionally inside the caller's connection and transaction; the
    ''' raw scalar is converted by ObjectToGuid without a not-found check.
    ''' </summary>
    Friend Function GetSwitchGuidBySetMainGuid(ByVal setMainGuid As Guid, Optional ByVal connection As DbConnection = Nothing, Optional ByVal transaction As DbTransaction = Nothing) As Guid
        Dim dbHelper As New DAOHelper(Nothing, transaction, connection)
        Dim build As DAOHelper.DAOCommandBuilder
        build = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim setMainSchema As Schema.SetMain = New Schema.SetMain()
        build.AddRawSQLText("SELECT " + setMainSchema.Fn(Schema.SetMain.Fields.SwitchGUID, False) + " FROM " + setMainSchema.TableName + " WHERE ")
        build.AddSQLExpression(setMainSchema.Fn(Schema.SetMain.Fields.GUID, False), "=", setMainGuid, DbType.Guid)
        Dim cmd As DbCommand = build.BuildDbCommand(True)
        Dim id1 As Guid = ObjectToGuid(dbHelper.DB.ExecuteScalar(cmd))
        Return id1
    End Function

    ''' <summary>
    ''' Hybrid_Digital is always written. ExtensionType is written only for the one switch type
    ''' tested: EKTS when hybrid, MS otherwise. Other switch types keep their extension type.
    ''' </summary>
    Friend Sub UpdateHybridStatus(ByVal setMainGuid As Guid, ByVal switchGuid As Guid, ByVal setToHybrid As Boolean, Optional ByVal connection As DbConnection = Nothing, Optional ByVal transaction As DbTransaction = Nothing)
        ' The switch type is read first because it decides whether ExtensionType is part of the
        ' UPDATE.
        Dim switchTypeValue As Integer = Switch.DoGetSwitchType(switchGuid)
        Dim extentionType As String = String.Empty
        If switchTypeValue = DTO.Table.Switch.SwitchType.Avaya Then
            If setToHybrid Then
                extentionType = "EKTS"
            Else
                extentionType = "MS"
            End If
        End If

        Dim setMainSchema As Schema.SetMain = New Schema.SetMain
        Dim dbHelper As New DAOHelper(Nothing, transaction, connection)
        Dim builder = New DAOHelper.DAOCommandBuilder(dbHelper)

        ' The statement is assembled in pieces: SET Hybrid_Digital = parameter, then an optional
        ' ExtensionType assignment, then the WHERE on the set GUID.
        builder.AddRawSQLText("UPDATE " + setMainSchema.TableName + " SET " + setMainSchema.Fn(Schema.SetMain.Fields.Hybrid_Digital, False) & "=")
        builder.AddSQLParameter(setMainSchema.Fn(Schema.SetMain.Fields.Hybrid_Digital, False), setToHybrid, DbType.Boolean)

        ' For the switch type tested here, setToHybrid = True gives SET Hybrid_Digital = True,
        ' ExtensionType = 'EKTS'; for other types only Hybrid_Digital changes.
        If switchTypeValue = DTO.Table.Switch.SwitchType.Avaya Then
            builder.AddRawSQLText(", " + setMainSchema.Fn(Schema.SetMain.Fields.ExtensionType, False) & "=")
            builder.AddSQLParameter(setMainSchema.Fn(Schema.SetMain.Fields.ExtensionType, False), extentionType, DbType.String)
        End If

        ' The WHERE limits the update to the one set; the optional connection and transaction let
        ' it commit or roll back with the caller's work.
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(setMainSchema.Fn(Schema.SetMain.Fields.GUID, False), "=", setMainGuid, DbType.Guid)
        Dim cmd As DbCommand = builder.BuildDbCommand(True)
        dbHelper.DB.ExecuteNonQuery(cmd)
    End Sub

    ''' <summary>
    ''' Tells the caller whether deleting this appearance leaves the set without another one,
    ''' writing the answer to "ReturnValue" and the owning set to "SetMainGUID".
    ''' </summary>
    Private Sub Do_IsLastHybridDigitalAppearance(ByVal p_modelState As Utilities.ModelState)
        If Not p_modelState.HashTable.Contains("GUID") Then
            Throw New ArgumentNullException("GUID is a required field")
        ElseIf Not p_modelState.HashTable.Contains("AppearancesAlreadyDeletedOnSet") Then
            Throw New ArgumentNullException("AppearancesAlreadyDeletedOnSet is a required field")
        End If

        Dim dlGuid As Guid = p_modelState.HashTable("GUID")
        ' The count of appearances the caller has already deleted in the current operation is
        ' subtracted, because those rows may still be counted by the database.
        Dim appearancesAlreadyDeleted As Integer = CInt(p_modelState.HashTable("AppearancesAlreadyDeletedOnSet"))
        ' Only a set whose category value is 0 (as IsAppearanceOfAnalog tests) can give True; for
        ' any other category "ReturnValue" is False.
        If IsAppearanceOfAnalog(dlGuid) Then
            Dim countOfApps As Integer = GetCountOfMulitpleRecords(dlGuid)
            ' Example: 3 matching DirectoryLine rows with 2 already deleted gives 1, so True; with
            ' 1 already deleted it gives 2, so False.
            Dim diff As Integer = countOfApps - appearancesAlreadyDeleted
            p_modelState.HashTable.Add("ReturnValue", diff <= 1)
        Else
            p_modelState.HashTable.Add("ReturnValue", False)
        End If
        ' The set lookup always runs and throws if the GUID has no set, even when "ReturnValue"
        ' has already been written.
        p_modelState.HashTable.Add("SetMainGUID", GetSetMainGuid(dlGuid, Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' Repair action: for each row of the Repair_PartialSets view it deletes the set and all
    ''' related records through SwitchSync; an empty view does nothing.
    ''' </summary>
    Private Sub Do_RemovePartialsSetsFromFromPorts(ByVal p_modelState As Utilities.ModelState)

        Dim partialSetSync As New SwitchSync()
        Dim table As DataTable = GetRepair_PartialSets()
        If table.Rows.Count > 0 Then
            Dim setGuid As Guid
            Dim switchGuid As Guid
            Dim repairingPartialSets As Schema.View.Repair_PartialSets = New Schema.View.Repair_PartialSets()
            ' Each row supplies both GUIDs needed by the delete, read by the view's field names.
            For Each dr As DataRow In table.Rows
                setGuid = ObjectToGuid(dr(repairingPartialSets.Fn(Schema.View.Repair_PartialSets.Fields.SetMainGUID, False)))
                switchGuid = ObjectToGuid(dr(repairingPartialSets.Fn(Schema.View.Repair_PartialSets.Fields.SwitchGUID, False)))
                ' Deletes run one set at a time in view order, so an exception stops the loop and
                ' leaves the remaining sets untouched.
                partialSetSync.Do_DeleteSetAndAllRelatedRecs(setGuid, "", switchGuid)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads every row of the Repair_PartialSets view and returns the first table of the result.
    ''' </summary>
    Private Function GetRepair_PartialSets() As DataTable
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim cmd As DbCommand = GetRepair_PartialSets_Command(dbHelper)
        ds = dbHelper.DB.ExecuteDataSet(cmd)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Builds the unfiltered SELECT * used by GetRepair_PartialSets.
    ''' </summary>
    Private Function GetRepair_PartialSets_Command(ByVal doHelper As DAOHelper) As DbCommand
        Dim repairingPartialSets As Schema.View.Repair_PartialSets = New Schema.View.Repair_PartialSets()
        Dim cmdSql As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        cmdSql.AddRawSQLText("SELECT * From " + repairingPartialSets.ViewName)
        Return cmdSql.BuildDbCommand(True)
    End Function


    ''' <summary>
    ''' Replaces the temporary feature additions of one set: every existing row for "SetMainGUID" is
    ''' deleted, then one row is inserted per (button, feature) pair in "Features".
    ''' </summary>
    Private Sub Do_UpdateTempFeaturesAdds(ByVal p_modelState As Utilities.ModelState)
        'After all the updates, if feature 'Adds' were made Insert all virutal Buttons with features.

        Dim setMainGUID As Guid = ObjectToGuid(p_modelState.HashTable("SetMainGUID"))
        ' The delete runs even when "Features" is missing or empty, so passing no features clears
        ' the set's temporary additions.
        DeleteAllTempFeaturesOnSetButtons(setMainGUID)
        Dim features As Dictionary(Of Guid, List(Of Guid)) = p_modelState.HashTable("Features")

        ' "Features" maps each set-button GUID to the list of feature-code GUIDs to add.
        If Not features Is Nothing AndAlso features.Count > 0 Then
            ' This query supplies a DataTable shaped like SetButtonTempFeatureAdds, to which the
            ' new rows are added as Added rows.
            Dim tempFeaturesAdds As DataTable = GetSetButtonTempFeatureAdds_SetButtonGUID(System.Guid.Empty)

            Dim sbtfa As Schema.SetButtonTempFeatureAdds = New Schema.SetButtonTempFeatureAdds()

            ' Example: {B1: [F1, F2], B2: [F3]} for set S gives three rows: (S, B1, F1), (S, B1,
            ' F2), (S, B2, F3).
            For Each kvp As KeyValuePair(Of Guid, List(Of Guid)) In features
                Dim setButtonGUID As Guid = ObjectToGuid(kvp.Key)
                Dim tempBtnFeatures As List(Of Guid) = kvp.Value
                For index As Integer = 0 To tempBtnFeatures.Count - 1
                    Dim tempFeatureGUID As Guid = tempBtnFeatures(index)
                    Dim newRow As DataRow = tempFeaturesAdds.NewRow()
                    newRow(sbtfa.Fn(Schema.SetButtonTempFeatureAdds.Fields.SetMainGUID, False)) = setMainGUID
                    newRow(sbtfa.Fn(Schema.SetButtonTempFeatureAdds.Fields.SetButtonGUID, False)) = setButtonGUID
                    newRow(sbtfa.Fn(Schema.SetButtonTempFeatureAdds.Fields.SwitchFeatureCodeGUID, False)) = tempFeatureGUID
                    tempFeaturesAdds.Rows.Add(newRow)
                Next
            Next
            ' All new rows are written in one adapter update.
            UpdateSetButtonTempFeatureAdds(tempFeaturesAdds)
        End If
    End Sub

    ''' <summary>
    ''' Deletes all SetButtonTempFeatureAdds rows for a set on its own connection, wrapping any
    ''' failure in an exception that keeps the original as InnerException.
    ''' </summary>
    Private Sub DeleteAllTempFeaturesOnSetButtons(ByVal setMainGUID As Guid)
        Dim sbGUID As Guid
        Try
            Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim dbc As DbConnection = dbHelper.DB.CreateConnection()
            'Delete all 'SetButtonTempFeatureAdds for the SetButtonGUID (sbGUID)
            Dim dbc1 As DbCommand = DeleteAllSetButtonTempFeatureAdds_SetGUIDCommand(dbHelper, setMainGUID)
            Dim cnt As Integer = dbHelper.DB.ExecuteNonQuery(dbc1)
        Catch ex As Exception
            Throw New Exception("Error in DeleteTempFeaturesOnSetButton, " & sbGUID.ToString, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds DELETE FROM SetButtonTempFeatureAdds WHERE SetMainGUID = parameter.
    ''' </summary>
    Private Function DeleteAllSetButtonTempFeatureAdds_SetGUIDCommand(ByVal doHelper As DAOHelper, ByVal setMainGUID As Guid) As DbCommand
        Dim cmdSql As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        Dim sbtfa As Schema.SetButtonTempFeatureAdds = New Schema.SetButtonTempFeatureAdds()
        cmdSql.AddRawSQLText("DELETE FROM " & sbtfa.TableName)
        cmdSql.AddRawSQLText(" WHERE ")
        cmdSql.AddSQLExpression(sbtfa.Fn(Schema.SetButtonTempFeatureAdds.Fields.SetMainGUID, False), "=", setMainGUID, DbType.Guid)

        Return cmdSql.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Writes the rows of the given DataTable through a data adapter and returns True when at least
    ''' one row was affected, False when none were.
    ''' </summary>
    Private Function UpdateSetButtonTempFeatureAdds(ByVal dtSetButtonTempFeatureAdds As DataTable) As Boolean
        Dim cnt As Integer
        Dim dbHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbc As DbConnection = dbHelper.DB.CreateConnection()
        Dim dbc1 As DbCommand = GetSetButtonTempFeatureAdds_SetButtonGUIDCommand(dbHelper, System.Guid.Empty)
        ' The adapter comes with a command builder, which derives the insert, update and delete
        ' commands from the SelectCommand set next, so that command must target the same table as
        ' the rows.
        Dim dbda1 As DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder
        dbda1.SelectCommand = dbc1
        dbda1.SelectCommand.Connection = dbc
        ' Update sends each Added, Modified or Deleted row in the table and returns the number of
        ' rows affected.
        cnt = dbda1.Update(dtSetButtonTempFeatureAdds)
        If cnt > 0 Then Return True
        If cnt = 0 Then Return False
        Throw New UniqueException("Update failed to table: " & dtSetButtonTempFeatureAdds.TableName & ". Do not update any similar records, Contact Northwind!")
    End Function


    Private Sub Do_ListTempFeaturesAdds(ByVal p_modelState As Utilities.ModelState)
    End Sub
    ''' <summary>
    ''' Rebuilds the button-to-features map for "SetMainGUID" from the stored rows and writes it to
    ''' "Features", the same shape Do_UpdateTempFeaturesAdds reads.
    ''' </summary>
    Private Sub Do_ListTempFeaturesAddsForSet(ByVal p_modelState As Utilities.ModelState)
        Dim setMainGUID As Guid = ObjectToGuid(p_modelState.HashTable("SetMainGUID"))
        Dim dtSetButtonTempFeatureAdds As DataTable = GetSetMainTempFeatureAddsForSet_SetMainGUID(setMainGUID)
        Dim tempFeatures As List(Of Guid) = New List(Of Guid)
        Dim tempFeaturesForSetButtons As Dictionary(Of Guid, List(Of Guid)) = New Dictionary(Of Guid, List(Of Guid))
        Dim sbgGUID As Guid = Nothing
        Dim priorSBGUID As Guid = Nothing
        ' The loop groups consecutive rows by set button, which relies on the ORDER BY
        ' SetButtonGUID in the query; without that order a button could be split and its earlier
        ' list overwritten.
        For Each dr As DataRow In dtSetButtonTempFeatureAdds.Rows
            sbgGUID = ObjectToGuid(dr(Schema.SetButtonTempFeatureAdds.Fields.SetButtonGUID.ToString))
            ' The first row has no previous button to compare with, so it seeds priorSBGUID.
            If priorSBGUID = Guid.Empty Then
                priorSBGUID = sbgGUID
            End If
            ' On a button change the finished list is stored under the previous button and a new
            ' list is started for the current one.
            If sbgGUID <> priorSBGUID Then
                tempFeaturesForSetButtons.Item(priorSBGUID) = tempFeatures
                tempFeatures = New List(Of Guid)
            End If
            tempFeatures.Add(ObjectToGuid(dr(Schema.SetButtonTempFeatureAdds.Fields.SwitchFeatureCodeGUID.ToString)))
            priorSBGUID = sbgGUID
        Next
        ' The last group is never closed inside the loop, so it is stored here; with no rows the
        ' map stays empty.
        If tempFeatures.Count > 0 Then
            tempFeaturesForSetButtons.Item(sbgGUID) = tempFeatures
        End If
        ' Example: rows (B1, F1), (B1, F2), (B2, F3) give {B1: [F1, F2], B2: [F3]}.
        p_modelState.HashTable("Features") = tempFeaturesForSetButtons
    End Sub
    ''' <summary>
    ''' Checks that a button number and type exist among the virtual buttons of the set type for the
    ''' switch type, and writes "ErrorMsg" when no matching row is found.
    ''' </summary>
    Private Sub Do_CompareAssignedButtonsToVirtualButtons(ByVal p_modelState As Utilities.ModelState)
        Dim setTypeGuid As Guid = ObjectToGuid(p_modelState.HashTable("SetTypeGuid"))
        ' SwitchType, ButtonNumber and ButtonType are converted to Byte, so values outside 0 to
        ' 255 throw an OverflowException before any query runs.
        Dim switchTypeValue As DTO.Table.Switch.SwitchType = CType(CByte(p_modelState.HashTable("SwitchType")), DTO.Table.Switch.SwitchType)
        Dim buttonNumber As Byte = CType(p_modelState.HashTable("ButtonNumber"), Byte)
        Dim buttonType As Byte = CType(p_modelState.HashTable("ButtonType"), Byte)
        Dim setTypeVirtual As Schema.View.SetTypeVirtualButtonList = New Schema.View.SetTypeVirtualButtonList
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim build As DAOHelper.DAOCommandBuilder
        build = New DAOHelper.DAOCommandBuilder(dbHelper)
        ' The query matches the set type GUID, switch type, virtual button number and button type
        ' together; only the existence of a row matters.
        build.AddRawSQLText("SELECT " + setTypeVirtual.Fn(Schema.View.SetTypeVirtualButtonList.Fields.Virtual_Button_Number))
        build.AddRawSQLText(" FROM SetTypeVirtualButtonList")
        build.AddRawSQLText(" WHERE ")
        build.AddSQLExpression(setTypeVirtual.Fn(Schema.View.SetTypeVirtualButtonList.Fields.GUID), "=", setTypeGuid, DbType.Guid)
        build.AddRawSQLText(" AND (")
        build.AddSQLExpression(setTypeVirtual.Fn(Schema.View.SetTypeVirtualButtonList.Fields.SwitchType), "=", switchTypeValue, DbType.Byte)
        build.AddRawSQLText(") AND (")
        build.AddSQLExpression(setTypeVirtual.Fn(Schema.View.SetTypeVirtualButtonList.Fields.Virtual_Button_Number), "=", buttonNumber, DbType.Int16)
        build.AddRawSQLText(") AND (")
        build.AddSQLExpression(setTypeVirtual.Fn(Schema.View.SetTypeVirtualButtonList.Fields.Button_Type), "=", buttonType, DbType.Byte)
        build.AddRawSQLText(" )")

        Dim cmd As DbCommand = build.BuildDbCommand(True)
        Dim value As Object = dbHelper.DB.ExecuteScalar(cmd)

        ' When a row exists nothing is written, so callers must test for the presence of
        ' "ErrorMsg" rather than for a success flag.
        If value Is Nothing Then
            p_modelState.HashTable("ErrorMsg") = "Buttons on existing Set do not match Button Numbers on assigned Set Type. Please notify the Cairs Administrator."
        End If

    End Sub

    ' This will remove set records in the SetMain table, the related SetButtons, SetMain Assignment, and SetButton Assignments
    Private Sub Do_RemoveOrphanSetMainandRelatedRecords(ByVal p_modelState As Utilities.ModelState)
        ' Removes sets that have no directory lines, together with their button features, pickup
        ' and intercom memberships, buttons, assignments and SetMain rows.
        Dim setMainSchema As New Schema.SetMain
        Dim setButtonSchema As New Schema.SetButton
        Dim dirLine As New Schema.DirectoryLine

        ' Two subqueries are built once as SQL text and embedded in each DELETE, so each one is
        ' evaluated again when its DELETE runs.
        Try
            ' Since this is a single purpose method I will be using the core DAO code to create this delete script
            Dim DAO1 As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            ' Creating the first sub command, used by all delete commands
            Dim sqlSubSetButtonBuilder As ICommandBuilder = DAO1.CreateCommandBuilder()
            ' Selecting SetMain guid
            sqlSubSetButtonBuilder.AddRawSQLText("SELECT " & setMainSchema.Fn(Schema.SetMain.Fields.GUID, True))
            ' Adding FROM
            sqlSubSetButtonBuilder.AddFromClause()
            '   Join of Set Main, SetButon, and DirectoryLine
            sqlSubSetButtonBuilder.AddRightOuterJoin(setMainSchema.TableName, setMainSchema.Fn(Schema.SetMain.Fields.GUID, False), setButtonSchema.TableName, setButtonSchema.Fn(Schema.SetButton.Fields.SetGUID, False), True, Nothing)
            ' SetMain is right-joined to SetButton and that result left-joined to DirectoryLine,
            ' so every button row appears even when it has no directory line.
            sqlSubSetButtonBuilder.AddLeftOuterJoin(setButtonSchema.TableName, setButtonSchema.Fn(Schema.SetButton.Fields.GUID, False), dirLine.TableName, dirLine.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, False), False, Nothing, False)
            ' Group by the set guid
            sqlSubSetButtonBuilder.AddGroupByClause()
            sqlSubSetButtonBuilder.AddRawSQLText(setMainSchema.Fn(Schema.SetMain.Fields.GUID, True))
            '   Having count (dirline.guid) as orphan
            sqlSubSetButtonBuilder.AddHavingClause()
            ' Grouped by set GUID, HAVING COUNT(DirectoryLine GUID) = 0 keeps the sets whose
            ' buttons carry no directory line at all.
            sqlSubSetButtonBuilder.AddRawSQLText(" COUNT (" & dirLine.Fn(Schema.DirectoryLine.Fields.GUID, True) & ") = 0 ")

            ' Create command to get the sub set main guids
            Dim sqlSubSetMainBuilder As ICommandBuilder = DAO1.CreateCommandBuilder()
            ' The second subquery selects SetMain rows whose GUID never appears as a SetButton
            ' SetGUID, that is, sets with no buttons.
            sqlSubSetMainBuilder.AddSelectClause()
            sqlSubSetMainBuilder.AddRawSQLText(setMainSchema.Fn(Schema.SetMain.Fields.GUID, True))
            sqlSubSetMainBuilder.AddFromClause()
            sqlSubSetMainBuilder.AddRawSQLText(setMainSchema.TableName)
            sqlSubSetMainBuilder.AddWhereClause()
            ' The subqueries carry no parameters, so embedding their CommandText loses nothing; a
            ' parameter added to either builder would not reach the DELETE statements.
            sqlSubSetMainBuilder.AddRawSQLText(setMainSchema.Fn(Schema.SetMain.Fields.GUID, True) & " NOT IN ( ")
            sqlSubSetMainBuilder.AddSelectClause()
            sqlSubSetMainBuilder.AddRawSQLText(setButtonSchema.Fn(Schema.SetButton.Fields.SetGUID, True))
            sqlSubSetMainBuilder.AddFromClause()
            sqlSubSetMainBuilder.AddRawSQLText(setButtonSchema.TableName)
            sqlSubSetMainBuilder.AddRawSQLText(" ) ")

            ' Now the fun begins, start cleaning up all tables
            Do_RemoveOrphanSetMainandRelatedRecords_DeleteSetButtonFeatures(sqlSubSetButtonBuilder, DAO1)
            ' Dependants of the buttons are removed before the buttons, so no pickup, intercom or
            ' feature row is left pointing at a deleted button.
            Do_RemoveOrphanSetMainandRelatedRecords_DeleteCallPickUpGroupMember(sqlSubSetButtonBuilder, DAO1)
            Do_RemoveOrphanSetMainandRelatedRecords_DeleteIntercomGroupMember(sqlSubSetButtonBuilder, DAO1)
            Do_RemoveOrphanSetMainandRelatedRecords_DeleteSetButton(sqlSubSetButtonBuilder, DAO1)
            ' These two run after the button delete, when the orphan sets have lost their buttons;
            ' the "no buttons" subquery then also catches them, so their assignments and SetMain
            ' rows go too.
            Do_RemoveOrphanSetMainandRelatedRecords_DeleteAssignment(sqlSubSetMainBuilder, DAO1)
            Do_RemoveOrphanSetMainandRelatedRecords_DeleteSetMain(sqlSubSetMainBuilder, DAO1)

        Catch ex As Exception
            ' The original message is added to the new message and the original exception is kept
            ' as InnerException.
            Throw New Exception("Error in Remove Orphan SetMain and Related Records, " & ex.Message.ToString, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes SetButtonFeatures rows whose button belongs to a set chosen by the orphan-set
    ''' subquery.
    ''' </summary>
    Private Sub Do_RemoveOrphanSetMainandRelatedRecords_DeleteSetButtonFeatures(ByVal sqlSubSetButtonBuilder As ICommandBuilder, ByVal helpDAO As IDAOManager)
        Dim setButtonFeature As New Schema.SetButtonFeatures
        Dim setButtonSchema As New Schema.SetButton
        ' delete setbuttonfeatures
        Dim sqlSetButtonFeaturesBuilder As ICommandBuilder = helpDAO.CreateCommandBuilder()
        sqlSetButtonFeaturesBuilder.AddRawSQLText("DELETE ")
        sqlSetButtonFeaturesBuilder.AddFromClause()
        sqlSetButtonFeaturesBuilder.AddRawSQLText(setButtonFeature.TableName)
        sqlSetButtonFeaturesBuilder.AddWhereClause()
        sqlSetButtonFeaturesBuilder.AddRawSQLText(setButtonFeature.Fn(Schema.SetButtonFeatures.Fields.SetButtonGUID, False) & " IN (")
        sqlSetButtonFeaturesBuilder.AddSelectClause()
        sqlSetButtonFeaturesBuilder.AddRawSQLText(setButtonSchema.Fn(Schema.SetButton.Fields.GUID, False))
        sqlSetButtonFeaturesBuilder.AddFromClause()
        sqlSetButtonFeaturesBuilder.AddRawSQLText(setButtonSchema.TableName)
        sqlSetButtonFeaturesBuilder.AddWhereClause()
        sqlSetButtonFeaturesBuilder.AddRawSQLText(setButtonSchema.Fn(Schema.SetButton.Fields.SetGUID, False) & " IN (")
        ' The subquery is built again each time and inlined as text inside the nested IN clause.
        sqlSetButtonFeaturesBuilder.AddRawSQLText(sqlSubSetButtonBuilder.BuildDbCommand(False).CommandText.ToString)
        sqlSetButtonFeaturesBuilder.AddRawSQLText("))")
        Dim deleteSetButtonFeatures As DbCommand = sqlSetButtonFeaturesBuilder.BuildDbCommand(True)
        helpDAO.ExecutionManager.ExecuteNonQuery(deleteSetButtonFeatures)
    End Sub
    ''' <summary>
    ''' Deletes CallPickUpGroupMember rows for buttons on orphan sets, using the same nested IN
    ''' pattern as the feature delete.
    ''' </summary>
    Private Sub Do_RemoveOrphanSetMainandRelatedRecords_DeleteCallPickUpGroupMember(ByVal sqlSubSetButtonBuilder As ICommandBuilder, ByVal helpDAO As IDAOManager)
        Dim setButtonSchema As New Schema.SetButton
        Dim pickUpMemberSchema As New Schema.CallPickUpGroupMember
        ' delete calls pickup group members
        Dim sqlPickUpGroupMemberBuilder As ICommandBuilder = helpDAO.CreateCommandBuilder()
        sqlPickUpGroupMemberBuilder.AddRawSQLText("DELETE ")
        sqlPickUpGroupMemberBuilder.AddFromClause()
        sqlPickUpGroupMemberBuilder.AddRawSQLText(pickUpMemberSchema.TableName)
        sqlPickUpGroupMemberBuilder.AddWhereClause()
        sqlPickUpGroupMemberBuilder.AddRawSQLText(pickUpMemberSchema.Fn(Schema.CallPickUpGroupMember.Fields.SetButtonGUID, False) & " IN (")
        sqlPickUpGroupMemberBuilder.AddSelectClause()
        sqlPickUpGroupMemberBuilder.AddRawSQLText(setButtonSchema.Fn(Schema.SetButton.Fields.GUID, False))
        sqlPickUpGroupMemberBuilder.AddFromClause()
        sqlPickUpGroupMemberBuilder.AddRawSQLText(setButtonSchema.TableName)
        sqlPickUpGroupMemberBuilder.AddWhereClause()
        sqlPickUpGroupMemberBuilder.AddRawSQLText(setButtonSchema.Fn(Schema.SetButton.Fields.SetGUID, False) & " IN (")
        sqlPickUpGroupMemberBuilder.AddRawSQLText(sqlSubSetButtonBuilder.BuildDbCommand(False).CommandText.ToString)
        sqlPickUpGroupMemberBuilder.AddRawSQLText("))")
        Dim deleteCallPickUpGroupMember As DbCommand = sqlPickUpGroupMemberBuilder.BuildDbCommand(True)
        helpDAO.ExecutionManager.ExecuteNonQuery(deleteCallPickUpGroupMember)
    End Sub
    ''' <summary>
    ''' Deletes IntercomGroupMember rows for buttons on orphan sets, using the same nested IN
    ''' pattern.
    ''' </summary>
    Private Sub Do_RemoveOrphanSetMainandRelatedRecords_DeleteIntercomGroupMember(ByVal sqlSubSetButtonBuilder As ICommandBuilder, ByVal helpDAO As IDAOManager)
        Dim setButtonSchema As New Schema.SetButton
        Dim intercomMemberSchema As New Schema.IntercomGroupMember
        ' delete Intercom Group Member
        Dim sqlIntercomGroupMemberBuilder As ICommandBuilder = helpDAO.CreateCommandBuilder()
        sqlIntercomGroupMemberBuilder.AddRawSQLText("DELETE ")
        sqlIntercomGroupMemberBuilder.AddFromClause()
        sqlIntercomGroupMemberBuilder.AddRawSQLText(intercomMemberSchema.TableName)
        sqlIntercomGroupMemberBuilder.AddWhereClause()
        sqlIntercomGroupMemberBuilder.AddRawSQLText(intercomMemberSchema.Fn(Schema.IntercomGroupMember.Fields.SetButtonGUID, False) & " IN (")
        sqlIntercomGroupMemberBuilder.AddSelectClause()
        sqlIntercomGroupMemberBuilder.AddRawSQLText(setButtonSchema.Fn(Schema.SetButton.Fields.GUID, False))
        sqlIntercomGroupMemberBuilder.AddFromClause()
        sqlIntercomGroupMemberBuilder.AddRawSQLText(setButtonSchema.TableName)
        sqlIntercomGroupMemberBuilder.AddWhereClause()
        sqlIntercomGroupMemberBuilder.AddRawSQLText(setButtonSchema.Fn(Schema.SetButton.Fields.SetGUID, False) & " IN (")
        sqlIntercomGroupMemberBuilder.AddRawSQLText(sqlSubSetButtonBuilder.BuildDbCommand(False).CommandText.ToString)
        sqlIntercomGroupMemberBuilder.AddRawSQLText("))")
        Dim deleteIntercomGroupMember As DbCommand = sqlIntercomGroupMemberBuilder.BuildDbCommand(True)
        helpDAO.ExecutionManager.ExecuteNonQuery(deleteIntercomGroupMember)
    End Sub
    ''' <summary>
    ''' Deletes the buttons of orphan sets; it must run after the three dependant deletes because
    ''' they find their rows through these buttons.
    ''' </summary>
    Private Sub Do_RemoveOrphanSetMainandRelatedRecords_DeleteSetButton(ByVal sqlSubSetButtonBuilder As ICommandBuilder, ByVal helpDAO As IDAOManager)
        Dim setButtonSchema As New Schema.SetButton
        ' delete set buttons
        Dim sqlSetButtonBuilder As ICommandBuilder = helpDAO.CreateCommandBuilder()
        sqlSetButtonBuilder.AddRawSQLText("DELETE ")
        sqlSetButtonBuilder.AddFromClause()
        sqlSetButtonBuilder.AddRawSQLText(setButtonSchema.TableName)
        sqlSetButtonBuilder.AddWhereClause()
        sqlSetButtonBuilder.AddRawSQLText(setButtonSchema.Fn(Schema.SetButton.Fields.SetGUID, False) & " IN (")
        sqlSetButtonBuilder.AddRawSQLText(sqlSubSetButtonBuilder.BuildDbCommand(False).CommandText.ToString)
        sqlSetButtonBuilder.AddRawSQLText(")")
        Dim deleteSetButton As DbCommand = sqlSetButtonBuilder.BuildDbCommand(True)
        helpDAO.ExecutionManager.ExecuteNonQuery(deleteSetButton)
    End Sub

    ''' <summary>
    ''' Deletes assignments whose SetGUID is in the "sets without buttons" subquery.
    ''' </summary>
    Private Sub Do_RemoveOrphanSetMainandRelatedRecords_DeleteAssignment(ByVal sqlSubSetMainBuilder As ICommandBuilder, ByVal helpDAO As IDAOManager)
        Dim assignmentSchema As New Schema.Assignment
        ' delete assignment
        Dim sqlAssignmentBuilder As ICommandBuilder = helpDAO.CreateCommandBuilder()
        sqlAssignmentBuilder.AddRawSQLText("DELETE ")
        sqlAssignmentBuilder.AddFromClause()
        sqlAssignmentBuilder.AddRawSQLText(assignmentSchema.TableName)
        sqlAssignmentBuilder.AddWhereClause()
        ' Runs before the SetMain delete so that no assignment is left pointing at a removed set.
        sqlAssignmentBuilder.AddRawSQLText(assignmentSchema.Fn(Schema.Assignment.Fields.SetGUID, True) & " IN (")
        sqlAssignmentBuilder.AddRawSQLText(sqlSubSetMainBuilder.BuildDbCommand(False).CommandText.ToString)
        sqlAssignmentBuilder.AddRawSQLText(")")
        Dim deleteAssignment As DbCommand = sqlAssignmentBuilder.BuildDbCommand(True)
        helpDAO.ExecutionManager.ExecuteNonQuery(deleteAssignment)
    End Sub

    ''' <summary>
    ''' Deletes the SetMain rows that have no buttons; run last, after their buttons and assignments
    ''' are gone.
    ''' </summary>
    Private Sub Do_RemoveOrphanSetMainandRelatedRecords_DeleteSetMain(ByVal sqlSubSetMainBuilder As ICommandBuilder, ByVal helpDAO As IDAOManager)
        Dim setMainSchema As New Schema.SetMain
        ' Delete set main record
        Dim sqlSetMainBuilder As ICommandBuilder = helpDAO.CreateCommandBuilder()
        sqlSetMainBuilder.AddRawSQLText("DELETE ")
        sqlSetMainBuilder.AddFromClause()
        sqlSetMainBuilder.AddRawSQLText(setMainSchema.TableName)
        sqlSetMainBuilder.AddWhereClause()
        sqlSetMainBuilder.AddRawSQLText(setMainSchema.Fn(Schema.SetMain.Fields.GUID, True) & " IN (")
        sqlSetMainBuilder.AddRawSQLText(sqlSubSetMainBuilder.BuildDbCommand(False).CommandText.ToString)
        sqlSetMainBuilder.AddRawSQLText(")")
        Dim deleteSetMain As DbCommand = sqlSetMainBuilder.BuildDbCommand(True)
        helpDAO.ExecutionManager.ExecuteNonQuery(deleteSetMain)
    End Sub


    ''' <summary>
    ''' Looks up the set category of the set that carries the given number and returns both its
    ''' value ("ReturnValue") and its CategoryType name ("Name").
    ''' </summary>
    Private Sub Do_GetSetTypeForAppearance(ByVal p_modelState As Utilities.ModelState)
        Dim setTypeValue As Integer

        setTypeValue = GetSetTypeValue(ObjectToGuid(p_modelState.HashTable("GUID")))
        p_modelState.HashTable("ReturnValue") = setTypeValue
        ' The value is narrowed to Byte before the enum cast, so a value above 255 throws; an
        ' undefined value prints as its number rather than a name.
        p_modelState.HashTable("Name") = CType(CByte(setTypeValue), DTO.Table.SetType.CategoryType).ToString()
    End Sub

    ''' <summary>
    ''' Finds the Set_Category of the set reached from a NumberPlanListingGUID through
    ''' DirectoryLine, SetButton, SetMain and SetType; 0 is returned when nothing is found or the
    ''' value is not an integer.
    ''' </summary>
    Private Function GetSetTypeValue(ByVal number As Guid) As Integer
        Dim myDao As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmd As ICommandBuilder = myDao.CreateCommandBuilder()

        Dim dirLine As DTO.Table.DirectoryLine.SchemaName = New DTO.Table.DirectoryLine.SchemaName
        Dim setButtonSchema As DTO.Table.SetButton.SchemaName = New DTO.Table.SetButton.SchemaName
        Dim setMainSchema As DTO.Table.SetMain.SchemaName = New DTO.Table.SetMain.SchemaName
        Dim setTypeSchema As DTO.Table.SetType.SchemaName = New DTO.Table.SetType.SchemaName

        cmd.AddSelectClause()
        ' TOP 1 is used because one number can appear on several directory lines; the first row
        ' returned decides the category.
        cmd.AddTopClause(1)
        cmd.AddRawSQLText(Schema.SetType.Fields.Set_Category.ToString)
        cmd.AddFromClause()
        ' Inner joins mean that a directory line without a button, set or set type yields no row,
        ' and so a result of 0.
        cmd.AddInnerJoin(dirLine.TableOrViewName, dirLine.FnSetButtonGUID(False), setButtonSchema.TableOrViewName, setButtonSchema.FnGUID(False), True, Nothing, False)
        cmd.AddInnerJoin(setButtonSchema.TableOrViewName, setButtonSchema.FnSetGUID(False), setMainSchema.TableOrViewName, setMainSchema.FnGUID(False), False, Nothing, False)
        cmd.AddInnerJoin(setMainSchema.TableOrViewName, setMainSchema.FnSetTypeGUID(False), setTypeSchema.TableOrViewName, setTypeSchema.FnGUID(False), False, Nothing, False)
        cmd.AddWhereClause()
        ' The parameter is compared with NumberPlanListingGUID, not with the DirectoryLine GUID.
        cmd.AddSQLExpression(dirLine.FnNumberPlanListingGUID(True), "=", number, DbType.Guid)

        Using dbCmd As DbCommand = cmd.BuildDbCommand(True)
            ' TryInteger returns no value for a NULL or non-numeric scalar, which this method
            ' turns into 0.
            Dim typeValue As Integer? = TryInteger(myDao.ExecutionManager.ExecuteScalar(dbCmd))
            If typeValue.HasValue Then
                Return typeValue.Value
            Else
                Return 0
            End If
        End Using
    End Function


    ''' <summary>
    ''' Returns the first table of the SetButtonTempFeatureAdds rows for one set button.
    ''' </summary>
    Private Function GetSetButtonTempFeatureAdds_SetButtonGUID(ByVal setButtonGUID As Guid) As DataTable
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim cmd As DbCommand = GetSetButtonTempFeatureAdds_SetButtonGUIDCommand(dbHelper, setButtonGUID)
        ds = dbHelper.DB.ExecuteDataSet(cmd)
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Builds SELECT * FROM SetButtonTempFeatureAdds WHERE SetButtonGUID = parameter; it also
    ''' serves as the adapter's SelectCommand in UpdateSetButtonTempFeatureAdds.
    ''' </summary>
    Private Function GetSetButtonTempFeatureAdds_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As Guid) As DbCommand
        Dim tempFeatureAddsSchema As Schema.SetButtonTempFeatureAdds = New Schema.SetButtonTempFeatureAdds

        Dim cmdSql As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        cmdSql.AddRawSQLText("SELECT * FROM " & tempFeatureAddsSchema.TableName)
        cmdSql.AddRawSQLText(" WHERE ")
        cmdSql.AddSQLExpression(tempFeatureAddsSchema.Fn(Schema.SetButtonTempFeatureAdds.Fields.SetButtonGUID, False), "=", setButtonGUID, DbType.Guid)
        Return cmdSql.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Returns the first table of all temporary feature rows for one set.
    ''' </summary>
    Private Function GetSetMainTempFeatureAddsForSet_SetMainGUID(ByVal setMainGUID As Guid) As DataTable
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet
        Dim cmd As DbCommand = GetSetMainTempFeatureAddsForSet_SetMainGUIDCommand(dbHelper, setMainGUID)
        ds = dbHelper.DB.ExecuteDataSet(cmd)
        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Builds the per-set query for Do_ListTempFeaturesAddsForSet.
    ''' </summary>
    Private Function GetSetMainTempFeatureAddsForSet_SetMainGUIDCommand(ByVal doHelper As DAOHelper, ByVal setMainGUID As Guid) As DbCommand
        Dim tempFeatureAddsSchema As Schema.SetButtonTempFeatureAdds = New Schema.SetButtonTempFeatureAdds

        Dim cmdSql As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper)
        cmdSql.AddRawSQLText("SELECT * FROM " & tempFeatureAddsSchema.TableName)
        cmdSql.AddRawSQLText(" WHERE ")
        cmdSql.AddSQLExpression(tempFeatureAddsSchema.Fn(Schema.SetButtonTempFeatureAdds.Fields.SetMainGUID, False), "=", setMainGUID, DbType.Guid)
        ' Ordering by SetButtonGUID is what lets Do_ListTempFeaturesAddsForSet group rows in a
        ' single pass.
        cmdSql.AddRawSQLText(" ORDER BY ")
        cmdSql.AddRawSQLText(tempFeatureAddsSchema.Fn(Schema.SetButtonTempFeatureAdds.Fields.SetButtonGUID, False))
        Return cmdSql.BuildDbCommand(True)
    End Function


    ''' <summary>
    ''' Returns True when the set holding the given directory line has Set_Category 0, and throws
    ''' when the line has no set.
    ''' </summary>
    Private Function IsAppearanceOfAnalog(ByVal dlGuid As Guid) As Boolean
        Dim dbHelper As New DAOHelper(Nothing, Me.Transaction, Me.Connection)
        Dim build As DAOHelper.DAOCommandBuilder
        build = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim setMainToDirLine As New Schema.View.SetMainToDirectoryLine
        ' Runs on Me.Transaction and Me.Connection, which are the values last taken from a model
        ' state by DoDelete, DoInsert or DoUpdate.
        build.AddRawSQLText("SELECT " + setMainToDirLine.Fn(Schema.View.SetMainToDirectoryLine.Fields.Set_Category, False) + " FROM " + setMainToDirLine.ViewName + " WHERE ")
        build.AddSQLExpression(setMainToDirLine.Fn(Schema.View.SetMainToDirectoryLine.Fields.GUID, False), "=", dlGuid, DbType.Guid)
        Dim cmd As DbCommand = build.BuildDbCommand(True)
        Dim id1 As Object = dbHelper.DB.ExecuteScalar(cmd)
        If id1 Is Nothing OrElse id1 Is DBNull.Value Then
            Throw New IndexOutOfRangeException("Unable to locate the set record for the selected number")
        End If
        ' The category is converted with CInt, so any non-numeric value throws rather than
        ' returning False.
        Return CInt(id1) = 0

    End Function

    ''' <summary>
    ''' Counts the DirectoryLine rows whose NumberPlanListingGUID equals the given GUID, that is,
    ''' how many times the number appears.
    ''' </summary>
    Private Function GetCountOfMulitpleRecords(ByVal dlGuid As Guid) As Integer
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim build As DAOHelper.DAOCommandBuilder
        build = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim dirLine As Schema.DirectoryLine = New Schema.DirectoryLine
        ' The GUID is matched against NumberPlanListingGUID here, while IsAppearanceOfAnalog and
        ' GetSetMainGuid match the same GUID against the view's GUID column.
        build.AddRawSQLText("SELECT COUNT(*) FROM " & dirLine.TableName & " WHERE ")
        build.AddSQLExpression(dirLine.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID, False), "=", dlGuid, DbType.Guid)
        Dim cmd As DbCommand = build.BuildDbCommand(True)
        ' COUNT(*) always returns one row, so the scalar is never null and converts to an Integer
        ' on return.
        Return dbHelper.DB.ExecuteScalar(cmd)
    End Function

End Class
