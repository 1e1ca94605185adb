' Data access for AS5300 phone sets. DAOBase handles the standard actions, and
' ManageCustomActionKey routes extra action keys to filtered list displays, to switch-API load,
' insert, update and delete through AS5300DataAccess, to import steps, and to a raw SQL query for
' opening a new work order. Steps pass data to each other only through the model state's
' HashTable. LoadAPIExistingSet or LoadAPINewSet store the switch detail under
' "BindableMasterObject", and DoInsert and DoUpdate read it back from there. The import steps and
' the work-order query use a DataSet under "DataSet", and "GUID" selects the set to work on.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Exceptions
Imports Unique.Framework.TdmToVoipDAO
Imports Unique.Lib.Model.Display
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports As5300PhoneDto = Unique.DTO.Table.AS5300Phone
Imports Unique.SwitchAPI.AS5300
Public Class AS5300Phone
    Inherits DAOBase
    ''' <summary>
    ''' Settings reassigns this shared field each time an instance is built, and
    ''' ManageCustomActionKey reads two of its key properties as case values.
    ''' </summary>
    Private Shared m_actionClass As Actions.AS5300Phone

    Sub New()
        ' Settings runs as the argument to the base constructor, so m_actionClass is assigned
        ' before any instance method can read it.
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the configuration handed to DAOBase: the action class, a display name, the source
    ''' schema, the insert/update display key, the list display, the assignment column that links an
    ''' assignment to a set, and the work-order selection key.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.AS5300Phone
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "AS5300 Phone")
        ReturnObject.SourceSchema = New Schema.AS5300Phone
        ReturnObject.Displays.InsertUpdate = "AS5300Phone.InsertUpdate"
        ReturnObject.Displays.ListClass = New Display.Keys.AS5300Phone.DisplayList
        ' AS5300SetGUID on the assignment is the link from an assignment to a phone set; DoUpdate
        ' writes the same column during the assignment swap.
        ReturnObject.AssignmentGUIDFieldName = Schema.Assignment.Fields.AS5300SetGUID.ToString
        ' This key is the same one that ManageCustomActionKey sends to DoSelectForWorkOrder.
        ReturnObject.SelectForOrderActionKey = "AS5300Phone.LIST.SelectForWorkOrder"
        ReturnObject.ComponentName = Schema.AS5300Phone.Fields.GUID.ToString
        Return ReturnObject
    End Function

    ''' <summary>
    ''' Manages the CustomActionKey.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        ' The fixed string keys are matched first; any key that matches no case goes to the base
        ' implementation.
        Select Case p_modelState.ActionKey
            Case "AS5300Phone.SELECT.LoadAPIExistingSet"
                LoadAPIExistingSet(p_modelState)
            Case "AS5300Phone.UPDATE.LoadAPINewSet"
                LoadAPINewSet(p_modelState)
            Case "AS5300Phone.LIST.SelectForWorkOrder"
                DoSelectForWorkOrder(p_modelState)
            Case "AS5300Phone.LIST.AccountingView"
                DoAccountingList(p_modelState)
            Case "AS5300Phone.LIST.ConnectivityView"
                DoConnectivityList(p_modelState)
            Case "AS5300Phone.LIST.EquipmentServiceView"
                DoEquipmentServicesList(p_modelState)
            Case "AS5300Phone.SELECT.GetConnectivityBySetGUID"
                DoGetConnectivityBySetGUID(p_modelState)
            Case "AS5300Phone.INSERT.Import"
                DoImportInsert(p_modelState)
            Case "AS5300Phone.INSERT.BEGIN.Import"
                DoImportInsertBegin(p_modelState)
            Case "AS5300Phone.LIST.SelectOpenNewWorkOrder"
                DoOpenNewWorkOrder(p_modelState)
            ' These case values come from the shared action class at run time, which Select Case
            ' allows because its case expressions need not be constants.
            Case m_actionClass.GetAssociationItemsBySwitchGuidKey
                ' The key is rewritten before delegating so that the TdmToVoip action sees its own
                ' key; the model state keeps the rewritten key after the call returns.
                p_modelState.ActionKey = "TdmToVoipConversion.LIST.GetAssociationItemsBySwitchGuid"
                LoadActions.TdmToVoipAction(p_modelState, m_UserPrivs.CoreUser)
            Case m_actionClass.GetAssociatedAs5300DataKey
                ' Any exception from the delegated action is wrapped in an
                ' InformationMessageException, with the original kept as the inner exception, so
                ' the caller gets a readable message.
                Try
                    p_modelState.ActionKey = "TdmToVoipConversion.LIST.GetAssociatedAs5300Data"
                    LoadActions.TdmToVoipAction(p_modelState, m_UserPrivs.CoreUser)
                Catch ex As Exception
                    Throw New InformationMessageException("Please check the Association Set to ensure it contains Default values ONLY.", ex)
                End Try

            Case Else : MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Performs a Search using the New Schema (Flat Tables) no longer using the old format. (Joins etc)
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub DoGetConnectivityBySetGUID(p_modelState As ModelState)
        ' Connectivity is looked up through the assignment's AS5300SetGUID column rather than the
        ' phone's own GUID column.
        Connectivity.GetConnectivityByRecordInModel(p_modelState, m_UserPrivs, Unique.CAIRS.Common.Schema.Assignment.Fields.AS5300SetGUID)
    End Sub

    Private Sub DoSelectForWorkOrder(ByVal p_modelstate As ModelState)
        Dim _list As New Display.Keys.AS5300Phone.DisplayList
        ' When there is no "GUID" entry, no search group is added and DoList runs without this
        ' filter.
        If p_modelstate.HashTable.ContainsKey("GUID") Then
            ' CType unboxes the stored value, so it must already be a Guid; a string GUID would
            ' throw InvalidCastException.
            Dim _phonesetGuid As Guid = CType(p_modelstate.HashTable("GUID"), Guid)
            Dim sg As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
            sg.AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.View.AS5300MenuList.Fields.GUID.ToString, "=", _phonesetGuid, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            ' HashTable.Add throws if "SearchController_SearchGroup" is already present, so no
            ' other search group may be placed in this model state before this call.
            p_modelstate.HashTable.Add("SearchController_SearchGroup", sg)
        End If
        DoList(p_modelstate, _list, True)
    End Sub

    Private Sub DoAccountingList(ByVal p_modelstate As ModelState)
        Dim _list As New Display.Keys.AS5300Phone.DisplayAccountingList
        DoList(p_modelstate, _list, True)
    End Sub

    Private Sub DoConnectivityList(ByVal p_modelstate As ModelState)
        Dim _list As New Display.Keys.AS5300Phone.DisplayConnectivityList
        DoList(p_modelstate, _list, True)
    End Sub

    Private Sub DoEquipmentServicesList(ByVal p_modelstate As ModelState)
        Dim _list As New Display.Keys.AS5300Phone.DisplayEquipmentServiceList
        DoList(p_modelstate, _list, True)
    End Sub

    ''' <summary>
    ''' Performs Insert using the SwitchAPI into the DB using Stored Procedures.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        ' The switch detail must already be in the model under "BindableMasterObject", normally
        ' placed there by LoadAPINewSet.
        Dim switchDetail As Bindable.IBindingMaster = GetSwitchDetailFromModel(p_modelState)
        'Retrieve the assignmentg uid from the modelstate.
        Dim AssignmentGuid As Guid = CType(p_modelState.HashTable("AssignmentGUID"), Guid)
        ' The data access layer creates the set from the switch detail and the assignment GUID,
        ' and returns a DTO whose GUID identifies the new set.
        Dim as5300DTOBasic As As5300PhoneDto.DTOBasic = AS5300DataAccess.CreateNewSet(p_modelState, switchDetail, AssignmentGuid)
        ' The new set's GUID is passed to the base class's work-order handling so the work order
        ' refers to this set.
        DoInsert_ManageWorkOrderGUID(p_modelState, as5300DTOBasic.GUID)
    End Sub

    ''' <summary>
    ''' Performs Update using the SwitchAPI to use the spCopyMergeFieldsToInstanceByAction stored procedure.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        Dim switchDetail As Bindable.IBindingMaster = GetSwitchDetailFromModel(p_modelState)
        ' The returned DTO's GUID is used twice: once for the work order and once as the new
        ' assignment's set link below.
        Dim dtoDetail As As5300PhoneDto.DTOBasic = AS5300DataAccess.UpdateExistingSet(p_modelState, switchDetail)
        DoInsert_ManageWorkOrderGUID(p_modelState, dtoDetail.GUID)

        ' XAM-447
        If p_modelState.HashTable.Contains("AssignmentGUID") AndAlso p_modelState.HashTable.Contains("OldAssignment") Then
            ' Do the Assignment Swap and Update over the Old and New Assignment
            Dim oldAssignmentGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("OldAssignment"))
            ' GuidHelper.ObjectToGuid converts both stored values; the swap runs only when both
            ' "AssignmentGUID" and "OldAssignment" are present.
            Dim assignmentGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("AssignmentGUID"))
            ' Loads the new assignment row by GUID with a parameterised query, where @0 is bound
            ' to assignmentGuid.
            Dim assignment As [Lib].Model.Display.Assignment = CairsSqlServerDB.Record(Of [Lib].Model.Display.Assignment).FirstOrDefault(String.Format("WHERE {0} = @0", "GUID"), assignmentGuid)
            ' The new assignment is pointed at the updated set before the swap, so
            ' DoAssignmentSwapAndDelete receives the new link as it stands.
            assignment.AS5300SetGUID = dtoDetail.GUID
            BuildActions.DoAssignmentSwapAndDelete(assignment, oldAssignmentGuid)
        End If
    End Sub

    ''' <summary>
    ''' Performs Delete using the SwitchAPI into the DB using Stored Procedures.
    ''' </summary>
    ''' <param name="p_ModelState"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
        AS5300DataAccess.DeleteExistingSet(p_ModelState)
    End Sub

    ''' <summary>
    ''' Performs the Select / Load of an existing set referencing the SwitchAPI and Stored Procedures.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub LoadAPIExistingSet(ByVal p_modelState As ModelState)
        ' The loaded detail is stored under the same key that DoUpdate later reads back.
        Dim switchDetail As Bindable.IBindingMaster = AS5300DataAccess.LoadExistingSet(p_modelState)
        PutSwitchDetailInModel(p_modelState, switchDetail)
    End Sub

    ''' <summary>
    ''' Prepopulates a new set with Defaults.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub LoadAPINewSet(ByVal p_modelState As ModelState)
        ' The defaulted detail goes under the same key that DoInsert reads, so the insert saves
        ' what this call prepared.
        Dim switchDetail As Bindable.IBindingMaster = AS5300DataAccess.LoadNewSet(p_modelState)
        PutSwitchDetailInModel(p_modelState, switchDetail)
    End Sub

    ''' <summary>
    ''' Gets the DTO from the 'DTOSingle' model item value.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDTOFromModel(p_modelState As ModelState) As As5300PhoneDto.DTOBasic
        ' If the "DTOSingle" value is of another type, CType throws InvalidCastException.
        Return CType(p_modelState.HashTable("DTOSingle"), As5300PhoneDto.DTOBasic)
    End Function

    ''' <summary>
    ''' Gets the SwitchDetail from the 'BindableMasterObject' model item value.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSwitchDetailFromModel(p_modelState As ModelState) As Bindable.IBindingMaster
        Return CType(p_modelState.HashTable("BindableMasterObject"), Bindable.IBindingMaster)
    End Function

    ''' <summary>
    ''' Puts the SwitchDetail into the 'BindableMasterObject' model item value.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <param name="switchDetail"></param>
    ''' <remarks></remarks>
    Private Sub PutSwitchDetailInModel(p_modelState As ModelState, switchDetail As Bindable.IBindingMaster)
        ' Assigning through the indexer adds the key or overwrites it, so repeated loads replace
        ' the earlier detail without throwing.
        p_modelState.HashTable("BindableMasterObject") = switchDetail
    End Sub

    Protected Sub DoImportInsert(ByVal p_modelState As ModelState)
        ' Expects an import DataSet under "DataSet"; only the first DTO that AS5300DTO.GetFirst
        ' takes from it is inserted.
        Dim ds = p_modelState.GetValueFromHash(Of DataSet)("DataSet")
        Dim dto As As5300PhoneDto.DTOBasic = AS5300DTO.GetFirst(ds)

        ' A new GUID is generated on every call, so importing the same row twice creates two
        ' separate records.
        AS5300DataAccess.CreateNewAS5300PhoneRecord(dto, Guid.NewGuid, p_modelState)
    End Sub

    Protected Sub DoImportInsertBegin(ByVal p_modelState As ModelState)

        ' The base begin step runs first, and the DataSet below is then read from the model.
        MyBase.DoInsertBegin(p_modelState)
        Dim ds = p_modelState.GetValueFromHash(Of DataSet)("DataSet")
        Dim t = ds.Tables(0)

        '[XAM-1264]
        'AS5300Phones Set As Current Load should only load the "data table". 
        'Drop-down Lookups (Type Of Service Template-Type) should not be displayed/ do not require corresponding oracle data.
        'Drop-down lookups should operate as normal. 
        'They should just not load data from oracle.
        RemoveDropDowns(ds, "Domain", "Type")

    End Sub

    ''' <summary>
    ''' For each named column of the first table, this clears the column's dropdown flag and removes
    ''' its lookup table from the DataSet. Each name must be a column of that table, and its lookup
    ''' table must be in the DataSet, because DataTableCollection.Remove throws ArgumentException
    ''' when the named table is missing.
    ''' </summary>
    Private Sub RemoveDropDowns(ds As DataSet, ParamArray flds() As String)
        Dim t As DataTable = ds.Tables(0)
        For Each fld As String In flds
            Dim c As DataColumn = t.Columns(fld)
            Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(c) = False
            ds.Tables.Remove(Unique.CAIRS.Common.Display.Properties.DropDownTableName(c))
        Next
    End Sub

    Private Sub DoOpenNewWorkOrder(ByVal p_modelState As ModelState)
        ' The helper is created with all three arguments Nothing; here it only serves as the query
        ' builder's owner and supplies DB to run the command.
        Dim daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim qb As New DAOHelper.DAOCommandBuilder(daoHelper)

        Dim fs As New SchemaForNewWorkOrder

        ' Selects the phone's GUID, switch, type and port, the cross-connect block cable and a
        ' column from the ActiveAccounts derived table. It left-joins the assignment through
        ' AS5300SetGUID and the cross-connect through the assignment GUID. ActiveAccounts keeps
        ' billed rows whose ProductCatalogId equals 12 or is null, whose activity start is set,
        ' and whose end and create dates are both null. The set GUID is inlined with apostrophes
        ' doubled, so a value O'X becomes 'O''X'.
        qb.AddRawSQLText(String.Format("SELECT {0}, {1}, {2}, {3}, 
        {4},{5}, {6}
        from {7} 
        LEFT JOIN {8} on {9} = {10}
        LEFT JOIN {11} on {12} = {13}        
        LEFT JOIN (SELECT {14}, {15} as {16}, {17} as {18}
                    FROM {19} LEFT OUTER JOIN {20} ON {21}={22}
                    LEFT OUTER JOIN {23} ON {24}={25}
                    WHERE ({26} = {27} OR {28} IS NULL) AND 
                    ({29} IS NOT NULL) AND ({30} IS NULL) AND
                    ({31} IS NULL)) AS {32} ON {33} = {34}
        WHERE {35} = '{36}'", _
                fs.As5300Phone.Fn(Schema.AS5300Phone.Fields.GUID, True),
                      fs.As5300Phone.Fn(Schema.AS5300Phone.Fields.SwitchGUID, True),
                      fs.As5300Phone.Fn(Schema.AS5300Phone.Fields.Type, True),
                      fs.As5300Phone.Fn(Schema.AS5300Phone.Fields.AS5300_Port, True),
                      fs.As5300Phone.Fn(Schema.AS5300Phone.Fields.GUID, True),
                      fs.CrossConnect.Fn(Schema.CrossConnect.Fields.BlockCableCo, True),
                      fs.ActiveAccounts_SubscriberGuid,
                      fs.As5300Phone.TableName,
                      fs.Assignment.TableName,
                      fs.As5300Phone.Fn(Schema.AS5300Phone.Fields.GUID, True),
                      fs.Assignment.Fn(Schema.Assignment.Fields.AS5300SetGUID, True),
                      fs.CrossConnect.TableName,
                      fs.Assignment.Fn(Schema.Assignment.Fields.GUID, True),
                      fs.CrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGuid, True),
                      fs.BilledAss.Fn(Schema.BilledAssignment.Fields.Number_Or_Name, True),
                      fs.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True),
                      fs.AccountGuid,
                      fs.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignAcctId, True),
                      fs.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignAcctId, False),
                      fs.BilledAss.TableName,
                      fs.BilledAssAccnt.TableName,
                      fs.BilledAss.Fn(Schema.BilledAssignment.Fields.AssignmentGuid, True),
                      fs.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAcctGuid, True),
                      fs.BillingAccount.TableName,
                      fs.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.DtcBilledAccountState, True),
                      fs.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True),
                      fs.BilledAss.Fn(Schema.BilledAssignment.Fields.ProductCatalogId, True),
                      Convert.ToInt32(CByte(12)), 'checks against this value
                      fs.BilledAss.Fn(Schema.BilledAssignment.Fields.ProductCatalogId, True),
                      fs.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.DtcBilledAccountActivityStartDt, True),
                      fs.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.DtcBilledAccountActivityEndDt, True),
                      fs.BilledAss.Fn(Schema.BilledAssignment.Fields.DtcBilledAssignmentActivityCreateDt, True),
                      fs.ActiveAccounts,
                      fs.As5300Phone.Fn(Schema.AS5300Phone.Fields.GUID, True),
                      fs.ActiveAccountsItem_Number_or_Name,
                      fs.As5300Phone.Fn(Schema.AS5300Phone.Fields.GUID, True),
                      Convert.ToString(p_modelState.HashTable("GUID")).Replace("'", "''")))


        Dim cmd As Data.Common.DbCommand = qb.BuildDbCommand(True)
        ' Uses the shared display timeout, because this multi-join query may run longer than the
        ' default timeout.
        cmd.CommandTimeout = DisplayBuilder.CommandTimeout
        Dim ds = daoHelper.DB.ExecuteDataSet(cmd)
        ' The first table is renamed after the phone table so that code looking it up by that name
        ' finds it.
        ds.Tables(0).TableName = fs.As5300Phone.TableName
        ' Assigning through the indexer replaces any DataSet already in the model.
        p_modelState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Holds the schema instances and alias strings that fill the query's placeholders;
    ''' "ActiveAccounts" names the derived table and prefixes references to its columns.
    ''' </summary>
    Private Class SchemaForNewWorkOrder

        ' Assign your Schemas
        Public As5300Phone As New Schema.AS5300Phone
        Public Assignment As New Schema.Assignment
        Public CrossConnect As New Schema.CrossConnect
        Public BilledAss As New Schema.BilledAssignment
        Public BilledAssAccnt As New Schema.BilledAssignmentAccounts
        Public BillingAccount As New Schema.BillingAccount

        ' Assign your key params.
        Public ActiveAccounts As String = "ActiveAccounts"
        Public AccountGuid As String = "AccountGuid"
        Public ActiveAccounts_AccountGuid As String = String.Format("{0}.{1}", ActiveAccounts, AccountGuid)
        ''' <summary>
        ''' Field initialisers run in declaration order, so BilledAss and ActiveAccounts are set
        ''' before this line uses them; moving it above them would leave BilledAss as Nothing.
        ''' </summary>
        Public ActiveAccountsItem_Number_or_Name As String = String.Format("{0}.{1}", ActiveAccounts, BilledAss.Fn(Schema.BilledAssignment.Fields.Number_Or_Name, False))

        ' Assign your final DataSet Field with which to search.
        Public ActiveAccounts_SubscriberGuid As String = String.Format("{0}.{1}", ActiveAccounts, BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAcctGuid, False))
    End Class
End Class
