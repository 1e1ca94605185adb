' Serves data access for set-type-by-switch-type rows. It configures the shared DAOBase with
' schema, key, parent key and display names, then adds two list actions and one static lookup.
' ManageCustomActionKey routes an export key to a search filtered by the SwitchType value held in
' the ModelState HashTable. A second key runs the base list and then issues one
' SetTypeVirtualButton request per returned row, attaching each result to the caller's HashTable.
' Any other key falls through to the base handler, while the static lookup builds its own command
' outside the ModelState flow.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities.Search
Imports Unique.Utilities

Public Class SetTypeBySwitchType : Inherits DAOBase

    Public Sub New()

        MyBase.New(Settings)

    End Sub

    ''' <summary>
    ''' Shared because it runs as the argument to MyBase.New, before the instance exists, so it may
    ''' not touch instance members; a new helper is built on every construction.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Settings = New DAOBaseHelper(New Common.Actions.SetTypeBySwitchType, "Set Type By Switch Type")

        With Settings
            .SourceSchema = New Common.Schema.SetTypeBySwitchType
            .UpdateActionAllowsAllChanges = True
            .PrimaryKeyName = Common.Schema.SetTypeBySwitchType.Fields.guid.ToString
            ' Rows are tied to their parent through SetTypeGUID, the same column later passed to
            ' the child request as Ambiguous_GUID.
            .ParentGuidFieldName = Common.Schema.SetTypeBySwitchType.Fields.SetTypeGUID.ToString
            .Displays.InsertUpdate = "SetTypeBySwitchType.InsertUpdate"
            .Displays.List = "SetTypeBySwitchType.InsertUpdate"
        End With
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey

            Case "SetTypeBySwitchType.LIST.ExportData"
                Do_ExportData(p_modelState)

            Case "SetTypeBySwitchType.LIST.IncludeVirtualButtons"
                Do_GetListWithVirtualButtons(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

    ''' <summary>
    ''' Order matters: DoList must run first because it places the "DataSet" entry in the HashTable
    ''' that is read right after.
    ''' </summary>
    Private Sub Do_GetListWithVirtualButtons(ByVal p_modelState As Unique.Utilities.ModelState)

        Dim l_modelState As Unique.Utilities.ModelState
        Dim l_schema As New Schema.SetTypeVirtualButton
        Dim l_dao As New SetTypeVirtualButton
        Dim l_dataset As DataSet
        Dim l_virtualbutton_ds As DataSet
        Dim l_datatable As DataTable

        DoList(p_modelState)

        l_dataset = CType(p_modelState.HashTable("DataSet"), DataSet)
        ' Only the first table is walked. Each row adds a HashTable key built from
        ' vb_set_type_name plus "_VirtualButtons", so two rows with the same name share one
        ' key and the later row's buttons replace the earlier ones.
        l_datatable = l_dataset.Tables(0)

        ' using the DataSet, for each DataRow, we will create a new ModelState that contains the virtualbutons
        For Each l_row As DataRow In l_datatable.Rows

            'setup the new ModelState
            l_modelState = New ModelState(Common.Actions.SetTypeVirtualButton.List)
            ' Each row gets a fresh ModelState, so the "DataSet" read back after ProcessRequest
            ' belongs to that row only, while the one SetTypeVirtualButton DAO is reused for every
            ' row.
            l_modelState.HashTable.Add("GUID", l_row.Item(Schema.SetTypeBySwitchType.Fields.guid.ToString))
            l_modelState.HashTable.Add("Ambiguous_GUID", l_row.Item(Schema.SetTypeBySwitchType.Fields.SetTypeGUID.ToString))

            ' Produces "ORDER BY group, button number, column", so buttons come sorted by group
            ' first, then button number, then column.
            Dim l_orderByClause As String = "ORDER BY " & l_schema.Fn(Schema.SetTypeVirtualButton.Fields.Group_Number) & "," _
                                          & l_schema.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number) & "," _
                                          & l_schema.Fn(Schema.SetTypeVirtualButton.Fields.button_column)
            l_modelState.HashTable.Add("OrderByClause", l_orderByClause)

            'Now we'll get the virtualbutons using the DAO
            l_dao.ProcessRequest(l_modelState, UserPrivileges)

            'once we get those, add that virtualbutonDataSet to the DataTable we already have
            l_virtualbutton_ds = CType(l_modelState.HashTable("DataSet"), DataSet)

            'next up- rename the table name
            l_virtualbutton_ds.DataSetName = l_row.Item(Schema.SetTypeBySwitchType.Fields.vb_set_type_name.ToString).ToString & "_VirtualButtons"

            'then add that table to the original dataset
            p_modelState.HashTable(l_row.Item(Schema.SetTypeBySwitchType.Fields.vb_set_type_name.ToString).ToString & "_VirtualButtons") = _
                                        l_virtualbutton_ds
        Next


    End Sub

    Private Sub Do_ExportData(ByVal p_modelState As Unique.Utilities.ModelState)

        ' CInt of a missing key converts Nothing to 0, so the search then asks for SwitchType 0
        ' rather than failing.
        Dim l_switchtype As Integer = CInt(p_modelState.HashTable("SwitchType"))

        Dim search_group As New Unique.Utilities.Search.Group
        Dim l_dataset As DataSet

        ' A single equality item on SwitchType, compared as Int32.
        search_group.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.SetTypeBySwitchType.Fields.SwitchType.ToString, _
                                                                      "=", _
                                                                      l_switchtype, _
                                                                      DbType.Int32))

        l_dataset = MyBase.DoList_WithSearch(p_modelState, search_group)

        p_modelState.HashTable.Add("DataSet", l_dataset)
    End Sub

    ''' <summary>
    ''' ExecuteScalar yields the first column of the first row, so if several rows match, only one
    ''' guid is returned.
    ''' </summary>
    Public Shared Function DoGetSetTypeBySwitchTypeGUID(switchType As Byte, setTypeGUID As Guid) As Guid
        Dim dao As New DAOHelper()
        Dim cmd As Data.Common.DbCommand = GetSetTypeBySwitchTypeGUIDCommand(dao, switchType, setTypeGUID)
        Dim result As Guid = CType(dao.DB.ExecuteScalar(cmd), Guid)

        Return result
    End Function

    ''' <summary>
    ''' Builds "SELECT guid FROM table WHERE SwitchType = value AND ( SetTypeGUID = value )". Column
    ''' and table names are concatenated raw, while both values go through AddSQLExpression with an
    ''' explicit DbType.
    ''' </summary>
    Private Shared Function GetSetTypeBySwitchTypeGUIDCommand(dao As DAOHelper, switchType As Byte, setTypeGUID As Guid) As Data.Common.DbCommand
        Dim l_schema As New Schema.SetTypeBySwitchType
        Dim b As New DAOHelper.DAOCommandBuilder(dao)

        b.AddRawSQLText("SELECT " & l_schema.Fn(Schema.SetTypeBySwitchType.Fields.guid) & " FROM " & l_schema.TableName)
        b.AddRawSQLText(" WHERE ")
        b.AddSQLExpression(l_schema.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType), "=", switchType, DbType.Byte)
        b.AddRawSQLText(" AND (")
        b.AddSQLExpression(l_schema.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID), "=", setTypeGUID, DbType.Guid)
        b.AddRawSQLText(" )")
        Return b.BuildDbCommand()
    End Function

End Class
