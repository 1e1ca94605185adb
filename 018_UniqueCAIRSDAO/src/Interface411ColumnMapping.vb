' Provides data access for the 411 column mappings of one interface. Each mapping row is keyed by
' the interface's GUID and holds a sort index, a table name, a field name and a custom name.
' Action keys from the model state are dispatched to the list, insert, delete, select and update
' handlers. The list handler loads the saved rows into a DataSet kept in the model state, and the
' update handler reads the edited grid table back from that DataSet. The private delete and insert
' helpers pass the inherited Transaction to ExecuteNonQuery, so they belong between
' InitializeConnectionAndTransaction and the commit or rollback.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common

Public Class Interface411ColumnMapping
    Inherits Unique.CAIRS.DAO.DAOBase

    ''' <summary>
    ''' This field is shared, so each construction overwrites it through Settings. It holds the
    ''' action set handed to the base helper.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.Interface411ColumnMapping

    Public Sub New()
        ' A shared function is used because Visual Basic allows no instance member in the argument
        ' to MyBase.New.
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Assigning to the function name sets the return value, so the With block configures the
    ''' helper that is returned. The schema and both display names reach the base class only through
    ''' this helper.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.Interface411ColumnMapping
        Settings = New DAOBaseHelper(m_actionClass, "Interface 411 Column Mapping")

        With Settings
            .SourceSchema = New Common.Schema.Interface411_ColumnMapping
            .Displays.InsertUpdate = "Interface411ColumnMapping.InsertUpdate"
            .Displays.List = "Interface411ColumnMapping.List"
        End With
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        ' Each listed key calls one handler. Any other key raises UniqueException, with the key
        ' formatted into the InvalidAction resource message.
        Select Case p_modelState.ActionKey
            Case "Interface411ColumnMapping.LIST"
                Me.DoList(p_modelState)
            Case "Interface411ColumnMapping.INSERT.BEGIN"
                Me.DoInsertBegin(p_modelState)
            Case "Interface411ColumnMapping.INSERT"
                Me.DoInsert(p_modelState)
            Case "Interface411ColumnMapping.DELETE"
                Me.DoDelete(p_modelState)
            Case "Interface411ColumnMapping.SELECT"
                Me.DoSelect(p_modelState)
            Case "Interface411ColumnMapping.UPDATE"
                Me.DoUpdate(p_modelState)
            Case Else
                Throw New UniqueException(String.Format(My.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub

    ''' <summary>
    ''' Loads every saved mapping row for the interface whose GUID is in the model state. The table
    ''' is added to the model state's DataSet, and a new DataSet is created and stored when none
    ''' exists, so other handlers that read the DataSet key see the same object.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim recordGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim ObjDataTable As DataTable

        Dim sch As New Schema.Interface411_ColumnMapping
        Dim itmGUID As New Item( _
            sch.Fn(Schema.Interface411_ColumnMapping.Fields.Interface411GUID), _
            "=", _
            recordGuid, _
            DbType.Guid)

        ObjDataTable = MyBase.DoSelectWithoutDisplay(sch.TableName, itmGUID)


        Dim ds As New System.Data.DataSet
        If p_modelState.HashTable.Contains("DataSet") Then
            ds = p_modelState.HashTable("DataSet")
        Else
            p_modelState.HashTable.Add("DataSet", ds)
        End If

        ' Tables.Add throws if the DataSet already holds a table with the same name, so one model
        ' state can take this list only once.
        ds.Tables.Add(ObjDataTable)
    End Sub

    ''' <summary>
    ''' Removes every mapping row of one interface on the inherited Transaction, so a failed insert
    ''' later in DoUpdate also undoes this delete.
    ''' </summary>
    Private Sub DeleteInterface411_Column_Map(ByVal Interface411GUID As Guid)
        Dim h As New DAOHelper()
        Dim conn As DbConnection = h.DB.CreateConnection

        Dim dbCommand As DbCommand = DeleteInterface411_Column_Map_Command(h, Interface411GUID)

        Dim affectedObjectCount As Integer = h.DB.ExecuteNonQuery(dbCommand, Transaction)
    End Sub

    ''' <summary>
    ''' Builds DELETE FROM &lt;table&gt; WHERE &lt;Interface411GUID column&gt; = value. The GUID is
    ''' added through AddSQLExpression with DbType.Guid, not written as text.
    ''' </summary>
    Private Function DeleteInterface411_Column_Map_Command(ByVal doHelper As DAOHelper, ByVal Interface411GUID As Guid) As DbCommand
        Dim b As New DAOHelper.DAOCommandBuilder(doHelper)

        Dim sch As New Schema.Interface411_ColumnMapping
        b.AddRawSQLText("DELETE FROM " & sch.TableName)
        b.AddRawSQLText(" WHERE ")
        b.AddSQLExpression(sch.Fn(Schema.Interface411_ColumnMapping.Fields.Interface411GUID), "=", Interface411GUID, DbType.Guid)

        Return b.BuildDbCommand
    End Function

    ''' <summary>
    ''' Builds one INSERT whose values are written into the SQL text as quoted literals. The caller
    ''' supplies the row key as mapGUID. The column list and the value list must keep the same
    ''' order.
    ''' </summary>
    Private Sub InsertInterface411_Column_Map(ByVal mapGUID As Guid, ByVal interfaceGUID As Guid, ByVal nena_Index As String, _
                                              ByVal tbl_Name As String, ByVal fld_Name As String, ByVal cust_name As String)
        Dim h As New DAOHelper()
        Dim conn As DbConnection = h.DB.CreateConnection
        Dim b As New DAOHelper.DAOCommandBuilder(h)
        Dim sch As New Schema.Interface411_ColumnMapping
        Dim sch_GUID As String
        Dim sch_411GUID As String
        Dim sch_Nena_Index As String
        Dim sch_Table_Name As String
        Dim sch_Field_Name As String
        Dim sch_Cust_Name As String
        Dim newRowGuid As New Guid

        sch_GUID = sch.Fn(Schema.Interface411_ColumnMapping.Fields.GUID)
        sch_411GUID = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Interface411GUID)
        sch_Nena_Index = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Sort_Index)
        sch_Table_Name = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Table_Name)
        sch_Field_Name = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Field_Name)
        sch_Cust_Name = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Custom_Name)

        newRowGuid = Guid.NewGuid

        b.AddRawSQLText("INSERT INTO ")
        b.AddRawSQLText(sch.TableName)
        b.AddRawSQLText(" (")
        b.AddRawSQLText(sch_GUID)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_411GUID)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_Nena_Index)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_Table_Name)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_Field_Name)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_Cust_Name)
        b.AddRawSQLText(") ")
        b.AddRawSQLText(" VALUES ")
        b.AddRawSQLText(" (")
        b.AddRawSQLText("'" & mapGUID.ToString & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & interfaceGUID.ToString & "'")
        b.AddCommaToSQLText()
        ' Each single quote is doubled so the value stays one literal; for example, a custom name
        ' O'Brien is written as 'O''Brien'.
        b.AddRawSQLText("'" & Replace(nena_Index, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(tbl_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(fld_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(cust_name, "'", "''") & "'")
        b.AddRawSQLText(") ")

        Dim dbCommand As DbCommand = b.BuildDbCommand

        ' Runs on the inherited Transaction, so this call must follow
        ' InitializeConnectionAndTransaction.
        h.DB.ExecuteNonQuery(dbCommand, Transaction)
    End Sub

     ''' <summary>
     ''' This replaces the saved rows rather than merging with them. The old rows are deleted first,
     ''' then each grid row is inserted by its own command, all in one transaction, so a failed
     ''' insert keeps the old rows. Without a grid table the interface is left with no mappings.
     ''' </summary>
     Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim recordGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        ' Opens the shared connection and transaction that the delete and every insert below pass
        ' to ExecuteNonQuery.
        InitializeConnectionAndTransaction()
        Try
        'delete all existing records of this interface
        DeleteInterface411_Column_Map(recordGuid)

        Dim sch As New Schema.Interface411_ColumnMapping
        Dim sch_Nena_Index As String
        Dim sch_Table_Name As String
        Dim sch_Field_Name As String
        Dim sch_Cust_Name As String

        sch_Nena_Index = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Sort_Index)
        sch_Table_Name = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Table_Name)
        sch_Field_Name = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Field_Name)
        sch_Cust_Name = sch.Fn(Schema.Interface411_ColumnMapping.Fields.Custom_Name)

        ' If the model state has no DataSet entry, this is Nothing. The table lookup below then
        ' throws inside the Try, and the delete is rolled back.
        Dim dsUpdate As DataSet = p_modelState.HashTable("DataSet")
        Dim dRow As DataRow
        Dim customTable As DataTable

        ' The grid table is looked up first by the schema's table name and only then by the fixed
        ' custom-table name.
        customTable = dsUpdate.Tables(sch.TableName)
        If customTable Is Nothing Then
            customTable = dsUpdate.Tables("Interface_411_Custom_Table")
        End If

        'if the data set contains the custom table for Interface 411
        'it is due to the custom table being modified with the grid on the
        'tab for Interface 411 column mapping, in this case, drop all the rows
        'and re-insert the data from the data grid.
        If Not customTable Is Nothing Then
            For Each dRow In customTable.Rows
                ' Each row gets a fresh GUID as its key, so the saved row keys change on every
                ' update. Cell values pass through ToString, so a DBNull cell is stored as an
                ' empty string.
                InsertInterface411_Column_Map(Guid.NewGuid, recordGuid, dRow.Item(sch_Nena_Index).ToString, dRow.Item(sch_Table_Name).ToString, dRow.Item(sch_Field_Name).ToString, dRow.Item(sch_Cust_Name).ToString)
            Next
        End If
        Transaction.Commit()
        Catch
            Transaction.Rollback()
            Throw
        Finally
            ' This runs on both success and failure. Clearing both members means the next update
            ' must open its own connection and transaction.
            Connection.Close()
            Transaction = Nothing
            Connection = Nothing
        End Try

    End Sub

End Class
