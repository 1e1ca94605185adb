' Data access for equipment or service main records, built on DAOBase. When settings are built,
' the display keys are chosen by whether the official billing system shows dynamic menus.
' Selecting a record or starting an insert adds two tables to the model state's DataSet: the
' equipment or service types and a dropdown copy of them. The same step sets the type and name
' captions to "Service" or "Equipment" when an Is_Service_Type flag is present, and stores related
' set-type associations under "EquipmentServiceSetTypeAssoc". After the base insert, a default
' billable item is attempted through EquipmentServiceItem. All these steps share one DataSet,
' whose first table holds the main record.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities
Imports Unique.CAIRS.Common.DAO
Imports Unique.CoreBase
Imports Unique.CoreBase.CoreTypes
Imports Unique.Utilities.Search
Imports Unique.Utilities.ConvHelper

Public Class EquipmentServiceMain
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim ih As New DAOBase.DAOBaseHelper(New Common.Actions.EquipmentServiceMain, "Equipment Service Main")
        Dim ofcBillingSystem As New SysSettings.ValueHelper.OfficialBillingSystem
        If ofcBillingSystem.ShowDynamicMenus Then
            ih.Displays.InsertUpdate = "EquipmentServiceMain.InsertUpdateDynamic"
            ih.Displays.List = "EquipmentServiceMain.ListDynamic"
        Else
            ih.Displays.InsertUpdate = "EquipmentServiceMain.InsertUpdate"
            ih.Displays.List = "EquipmentServiceMain.List"
        End If

        Dim mainSchema As New Common.Schema.EquipmentServiceMain

        ' Lists are sorted by Equipment or Service Name unless told otherwise.
        ih.PrimarySortField = mainSchema.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False)
        ih.SourceSchema = mainSchema
        Return ih

    End Function

#Region "     Db Actions    "

    ''' <summary>
    ''' When a GUID is in the model state, the list is treated as children of a type: the parent
    ''' field on m_settings is switched to EquipmentServiceTypeGUID before the base list runs. Later
    ''' calls on this instance also see that change.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        If p_modelState.HashTable.Contains("GUID") Then
            m_settings.ParentGuidFieldName = Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString
        End If
        MyBase.DoList(p_modelState)
        ' Captions are set after the base list, since the base call fills the DataSet whose first
        ' table they change.
        SetBillableCostTypeNameCaption(p_modelState)
    End Sub

    ''' <summary>
    ''' Order matters here: the base call creates the DataSet that the following three steps read
    ''' from p_modelState.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(p_modelState As Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)
        SetBillableCostTypeNameCaption(p_modelState)
        LoadBillableCostTypeTable(p_modelState)
        LoadRelatedAssociationTableData(p_modelState)
    End Sub

    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        SetBillableCostTypeNameCaption(p_modelState)
        LoadBillableCostTypeTable(p_modelState)
        LoadRelatedAssociationTableData(p_modelState)
    End Sub

    ''' <summary>
    ''' Adds the raw type table named "EquipmentServiceType" to the DataSet. It also adds a copy
    ''' shaped as a dropdown source, with ValueKEY as key and DataVALUE as text, named by
    ''' DropDowns.DropDownTableName for the EquipmentServiceTypeGUID field. Finally it marks that
    ''' field's column in the first table as having a preloaded dropdown.
    ''' </summary>
    Friend Sub LoadBillableCostTypeTable(ByVal p_modelState As Utilities.ModelState)

        'Pretty much adding another table to the dataset and then adding it to the UI as a combobox.
        Dim orderByClause As String = " ORDER BY " & Common.Schema.EquipmentServiceType.Fields.Value2.ToString()
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        ' A DataSet that already has the type table is left as is, so a second call adds no
        ' duplicate tables.
        If ds.Tables.Contains("EquipmentServiceType") Then Exit Sub

        ' When this yields Nothing, no Is_Service_Type filter is applied, so both service and
        ' equipment types are loaded.
        Dim isServiceType As Nullable(Of Boolean) = TryBoolean(p_modelState.HashTable(Common.Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString()))
        ' Guid.Empty means no GUID filter, so every type of the chosen kind is returned, sorted by
        ' Value2.
        Dim dt As DataTable = LoadBillableCostTypeTable(Guid.Empty, isServiceType, orderByClause)
        ds.Tables.Add(dt)

        'Now modify the table so that it gets loaded into the UI as a combobox
        Dim feedbackDd As String = Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString
        Dim namePlacceHolder As String = DropDowns.DropDownTableName(feedbackDd)
        Dim dropDownTable As DataTable = dt.Copy()
        dropDownTable.TableName = namePlacceHolder
        Dim columnsToRemove As New List(Of DataColumn)
        ' Only GUID, Value2 and ReportingUCMName are kept, plus Is_Service_Type when no
        ' service-type filter was given; every other column is removed. When a filter was applied,
        ' every row holds the same Is_Service_Type value, and that column is dropped.
        For Each col As DataColumn In dropDownTable.Columns
            Dim colName = col.ColumnName
            If colName = Common.Schema.EquipmentServiceType.Fields.GUID.ToString Then
                col.ColumnName = "ValueKEY"
            ElseIf colName = Common.Schema.EquipmentServiceType.Fields.Value2.ToString Then
                col.ColumnName = "DataVALUE"
            ElseIf colName = Common.Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString Then
                If isServiceType IsNot Nothing Then columnsToRemove.Add(col)
            ElseIf colName = Common.Schema.EquipmentServiceType.Fields.ReportingUCMName.ToString Then
                Continue For
            Else
                columnsToRemove.Add(col)
            End If
        Next
        ' Removal happens in a second loop because a DataColumnCollection cannot be changed while
        ' it is being enumerated.
        For Each colRemove As DataColumn In columnsToRemove
            dropDownTable.Columns.Remove(colRemove)
        Next
        ' Any earlier dropdown table of the same name is replaced rather than duplicated.
        If ds.Tables.Contains(namePlacceHolder) Then ds.Tables.Remove(namePlacceHolder)
        ds.Tables.Add(dropDownTable)

        Dim tableSingle As DataTable = ds.Tables(0) 'This is safe, the first table is always the source
        If tableSingle.Columns.Contains(feedbackDd) Then
            Dim col = tableSingle.Columns(feedbackDd)
            Properties.ColumnDropdownIsPreloaded(col) = True
        End If

    End Sub

    ''' <summary>
    ''' Builds SELECT * FROM Equipment_Service_Type with an AND group of optional filters. A GUID
    ''' match is added when searchCostTypeGUID is not Guid.Empty, and an Is_Service_Type match when
    ''' isServiceType has a value. For example, Guid.Empty with Nothing gives no WHERE clause and
    ''' returns all types, and the order clause is appended as raw text after any WHERE.
    ''' </summary>
    Private Function LoadBillableCostTypeTable(searchCostTypeGUID As Guid, isServiceType As Nullable(Of Boolean), Optional OrderByClause As String = "") As DataTable
        Dim daoh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cb As New DAOHelper.DAOCommandBuilder(daoh)
        cb.AddRawSQLText("SELECT * FROM ")
        cb.AddRawSQLText("Equipment_Service_Type")

        Dim grp As New Search.Group(Search.SearchOperator.[AND])
        Dim billingTypeSearch As Search.Item
        If searchCostTypeGUID <> Guid.Empty Then
            billingTypeSearch = New Search.Item(
                Common.Schema.EquipmentServiceType.Fields.GUID.ToString,
                 "=",
                 searchCostTypeGUID,
                 DbType.Guid,
                 "",
                 Search.SimpleSqlFunctionType.None)
            grp.AddItemToSearch(billingTypeSearch)
        End If
        Dim isServiceTypeSearch As Search.Item
        If Not isServiceType Is Nothing Then
            isServiceTypeSearch = New Search.Item(
                Common.Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString,
                 "=",
                 isServiceType,
                 DbType.Boolean,
                 "",
                 Search.SimpleSqlFunctionType.None)
            grp.AddItemToSearch(isServiceTypeSearch)
        End If
        ' With neither filter added, the group is empty and no WHERE clause is written.
        If grp.Items.Count > 0 Then cb.AddWhereClauseFromSearchGroup(grp, True)
        If OrderByClause <> String.Empty Then cb.AddRawSQLText(OrderByClause)

        Return daoh.FillDataTable(cb.BuildDbCommand(True), "EquipmentServiceType", True, False)
    End Function

    ''' <summary>
    ''' With isServiceType True the captions on the first table become "Service Type" and "Service
    ''' Name"; with False they become "Equipment Type" and "Equipment Name".
    ''' </summary>
    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As Utilities.ModelState, ByVal isServiceType As Boolean)
        Dim frontText As String
        ' Sets the captions of the Cost Type and Item Billing name columns on the Billing Cost Type Name List Table and edit page
        If isServiceType Then
            frontText = "Service"
        Else
            frontText = "Equipment"
        End If
        Dim dataSet As DataSet
        dataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim dataTable As DataTable = dataSet.Tables(0)
        SetColumnCaptionIfColumnExists(dataTable, Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString(), frontText + " Type")
        SetColumnCaptionIfColumnExists(dataTable, Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name.ToString(), frontText + " Name")
    End Sub
    ''' <summary>
    ''' Captions change only when the model state holds an Is_Service_Type value; otherwise the
    ''' existing captions stay.
    ''' </summary>
    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As Utilities.ModelState)
        Dim isServiceTypeFieldName As String = Common.Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString
        If p_modelState.HashTable.Contains(isServiceTypeFieldName) Then
            Dim isServiceTypeValue As Boolean = CBool(p_modelState.HashTable(isServiceTypeFieldName))
            SetBillableCostTypeNameCaption(p_modelState, isServiceTypeValue)
        End If
    End Sub

#Region "       Related Assoc Items  "

    ''' <summary>
    ''' Without a GUID in the model state, such as when a new record is started, associations are
    ''' loaded for Guid.Empty.
    ''' </summary>
    Private Sub LoadRelatedAssociationTableData(p_modelState As Utilities.ModelState)

        Dim recordGuid As Guid = Guid.Empty
        If p_modelState.HashTable.Contains("GUID") Then
            Dim guidValue As Guid = p_modelState.HashTable("GUID")
            recordGuid = guidValue
        End If
        Dim assocDataSet = LoadRelatedAssociationTableData_DoLoad(recordGuid, "EquipmentServiceMain.ListRelatedSetType", Common.Schema.EquipmentServiceSetTypeAssoc.Fields.BillableCostGUID.ToString)
        p_modelState.HashTable("EquipmentServiceSetTypeAssoc") = assocDataSet

    End Sub
    ''' <summary>
    ''' Runs a separate list in its own model state, using the given display key and an AND group
    ''' matching the bill-cost GUID field to billCostGUID. It returns the DataSet that the list left
    ''' in that model state.
    ''' </summary>
    Private Function LoadRelatedAssociationTableData_DoLoad(billCostGUID As Guid, displayKey As String, fnBillCostGuid As String) As DataSet

        Dim m As New ModelState("EquipmentServiceMain.SELECT")
        Dim billcostGroup As New Group(SearchOperator.[AND])
        billcostGroup.AddItemToSearch(New Item(fnBillCostGuid, "=", billCostGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
        DoList(m, billcostGroup, displayKey, String.Empty, Nothing)
        Dim assocDs = DirectCast(m.HashTable("DataSet"), DataSet)
        Return assocDs

    End Function

#End Region

#End Region

    ''' <summary>
    ''' The default item is attempted only after the base insert, so the saved main row is in
    ''' p_modelState's DataSet when AttemptAddDefaultBillableItem reads it. This instance's
    ''' privileges are passed on to the item DAO.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        MyBase.DoInsert(p_modelState)
        Dim serviceItemDao As New EquipmentServiceItem
        serviceItemDao.AttemptAddDefaultBillableItem(p_modelState, m_UserPrivs)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

    ''' <summary>
    ''' Looks up the type named by the main row's EquipmentServiceTypeGUID, so the lookup must
    ''' return at least one row. Only when that type's Is_Service_Type value converts to byte 1 does
    ''' it save the DataSet under "EquipmentServiceSetTypeAssoc" through the ListRelatedSetType
    ''' display, using this DAO's transaction and connection.
    ''' </summary>
    Private Sub SaveRelatedSetType(p_modelState As Utilities.ModelState)
        Dim dataSet As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim equipServiceGUID As Guid = CType(dataSet.Tables(0).Rows(0).Item(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString()), Guid)
        Dim dt As DataTable = LoadBillableCostTypeTable(equipServiceGUID, Nothing, "")
        Dim dr As DataRow = dt.Rows(0)
        Dim isServiceType As Object = dr.Item(Common.Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString)
        If CByte(isServiceType) = 1 Then 'We have a service
            Dim dbd As New DisplayBuilderHelper(p_modelState, Me.Transaction, Me.Connection, Nothing)
            Dim d As DataSet = DirectCast(p_modelState.HashTable("EquipmentServiceSetTypeAssoc"), DataSet)
            dbd.SaveAllDataForDisplay(d, "EquipmentServiceMain.ListRelatedSetType", 0, 0, DataRowState.Unchanged)
        End If

    End Sub
End Class
