' Serves data access for virtual buttons that belong to a set-type-by-switch-type row. Settings
' link each button to its parent through SetTypeBySwitchTypeGUID, which also serves as the delete
' field, and sort by Group_Number, then button_column. The export action ORs the parent guid of
' each supplied row into one search. Select honours a SearchGroup when one is present and
' otherwise defers to the base. A static helper returns the highest button_column for one parent.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities.Search
Imports Unique.Utilities

Public Class SetTypeVirtualButton : Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper


        Settings = New DAOBaseHelper(New Common.Actions.SetTypeVirtualButton, "SetTypeVirtualButton")
        With Settings

            .SourceSchema = New Common.Schema.SetTypeVirtualButton
            .PrimaryKeyName = Common.Schema.SetTypeVirtualButton.Fields.guid.ToString
            .ParentGuidFieldName = Common.Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID.ToString
            ' Delete matches on the parent guid field rather than the primary key.
            .DeleteFieldName = .ParentGuidFieldName
            ' These defaults sort by group, then column; SetTypeBySwitchType's list request passes
            ' its own ORDER BY that puts Virtual_Button_Number between the two.
            .PrimarySortField = Common.Schema.SetTypeVirtualButton.Fields.Group_Number.ToString
            .SecondarySortField = Common.Schema.SetTypeVirtualButton.Fields.button_column.ToString
            .UpdateActionAllowsAllChanges = True
            .Displays.InsertUpdate = "SetTypeVirtualButton.InsertUpdate"
            .Displays.List = "SetTypeVirtualButton.List"

        End With
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey

            Case "SetTypeVirtualButton.LIST.ExportData"
                Do_ExportData(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)

    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoUpdate(p_modelState)

    End Sub

    Private Sub Do_ExportData(ByVal p_modelState As Unique.Utilities.ModelState)

        ' The caller supplies a "DataTable" of set-type-by-switch-type rows; each row's guid
        ' column is read.
        Dim l_datatable As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)

        ' OR group: rows with guids a and b give SetTypeBySwitchTypeGUID = a OR = b.
        Dim search_group As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.Or)
        Dim l_dataset As DataSet

        For Each l_row As DataRow In l_datatable.Rows

            search_group.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID.ToString, _
                                                                          "=", _
                                                                          l_row.Item(Schema.SetTypeBySwitchType.Fields.guid.ToString), _
                                                                          DbType.Guid))

        Next

        l_dataset = MyBase.DoList_WithSearch(p_modelState, search_group)

        p_modelState.HashTable.Add("DataSet", l_dataset)
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
        'The old select call might have included a previous SearchGroup in the ModelState.HashTable
        'Look for the Key "SearchGroup" and if it exists, DoList_WithSearch with that SearchGroup
        If p_modelState.HashTable("SearchGroup") Is Nothing Then
            MyBase.DoSelect(p_modelState)
        Else
            Dim l_DataSet As DataSet

            ' The stored SearchGroup replaces the base selection, and the result goes back under
            ' "DataSet".
            l_DataSet = DoList_WithSearch(p_modelState, CType(p_modelState.HashTable("SearchGroup"), Unique.Utilities.Search.Group))
            p_modelState.HashTable.Add("DataSet", l_DataSet)

        End If

    End Sub

    ''' <summary>
    ''' Highest button_column for one set type. With no buttons, MAX yields NULL, which arrives
    ''' as DBNull and is returned as 0.
    ''' </summary>
    Public Shared Function DoGetVirtualButtonMax(setTypeBySwitchTypeGUID As Guid) As Short
        Dim dao As New DAOHelper()
        Dim cmd As Data.Common.DbCommand = GetVirtualButtonMaxCommand(dao, setTypeBySwitchTypeGUID)
        Dim value As Object = dao.DB.ExecuteScalar(cmd)
        Dim result As Short = If(value Is Nothing OrElse IsDBNull(value), CShort(0), CType(value, Short))

        Return result
    End Function

    ''' <summary>
    ''' Builds "SELECT MAX(button_column) FROM table WHERE SetTypeBySwitchTypeGUID = value". For
    ''' example, buttons in columns 1, 3 and 2 give 3.
    ''' </summary>
    Private Shared Function GetVirtualButtonMaxCommand(dao As DAOHelper, setTypeBySwitchTypeGUID As Guid) As Data.Common.DbCommand
        Dim l_schema As New Schema.SetTypeVirtualButton
        Dim b As New DAOHelper.DAOCommandBuilder(dao)

        b.AddRawSQLText("SELECT MAX(" & l_schema.Fn(Schema.SetTypeVirtualButton.Fields.button_column) & ") FROM " & l_schema.TableName)
        b.AddRawSQLText(" WHERE ")
        'Since the GUID is assigned to the object in the Business Method
        'this segment will need to be overridded because we wont be go off of the primary key in this situation
        b.AddSQLExpression(l_schema.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID), "=", setTypeBySwitchTypeGUID, DbType.Guid)
        Return b.BuildDbCommand
    End Function




End Class
