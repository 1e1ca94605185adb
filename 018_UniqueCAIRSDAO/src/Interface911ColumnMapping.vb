' Serves the 911 column mappings of one interface. DoList asks the format manager for the chosen
' 911 format to build a mapping table for the selected input data source. It then overlays each
' saved custom mapping onto its matching row and returns the result in a new DataSet under the
' model state's DataSet key. DoUpdate reads the edited grid table back through that key and
' replaces the interface's saved rows inside one transaction. The private delete and insert
' helpers run on the inherited Transaction, so InitializeConnectionAndTransaction must run before
' them.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common

Public Class Interface911ColumnMapping
    Inherits Unique.CAIRS.DAO.DAOBase

    ''' <summary>
    ''' This field is shared and is overwritten on each construction by Settings.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.Interface911ColumnMapping

    Public Sub New()
        ' A shared function is needed because no instance member may be used in the MyBase.New
        ' argument.
        MyBase.New(Settings)
    End Sub

''' <summary>
''' Assigning to the function name makes the new helper the return value.
''' </summary>
Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.Interface911ColumnMapping
        Settings = New DAOBaseHelper(m_actionClass, "Interface 911 Column Mapping")

    End Function

    ''' <summary>
    ''' Reads four model-state keys: GUID, the 911 format under Interface_911_Mapping_Table, the
    ''' input data source under Input_Data_Source, and the Standard_Records_Only flag.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim recordGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim formatEnum As DTO.Table.Template911.Format911 = p_modelState.HashTable("Interface_911_Mapping_Table")
        Dim selectedATR As DTO.Table.Template911.InputDataSource = p_modelState.HashTable("Input_Data_Source")
        Dim includeStandardOnly As Boolean = ConvHelper.TryBoolean(p_modelState.HashTable("Standard_Records_Only"), False)

        Dim labelManager As Unique.Framework.SystemSetting.Data.Interface911.IFormatManager
        Dim mappingTable As DataTable

        ' The format manager builds the base rows. Saved mappings only fill custom columns on rows
        ' it already produced, so a saved mapping with no matching base row is not shown.
        labelManager = Unique.Framework.SystemSetting.Data.Interface911.FormatManager.GetFormat(formatEnum)
        mappingTable = labelManager.GetMappingTable(selectedATR, includeStandardOnly)

        Dim colMapSch As New Schema.Interface911_ColumnMapping
        Dim itmGUID As New Item( _
            colMapSch.Fn(Schema.Interface911_ColumnMapping.Fields.Interface911GUID), _
            "=", _
            recordGuid, _
            DbType.Guid)

        ' Loads every saved mapping row for this interface, and each row is then matched to a base
        ' row in turn.
        Dim colMapTable As DataTable = MyBase.DoSelectWithoutDisplay(colMapSch.TableName, itmGUID)

        ' A Nothing result leaves the base table as the format manager built it.
        If Not colMapTable Is Nothing Then
            For Each rw As DataRow In colMapTable.Rows
                UpdateTableWithColumnMap(mappingTable, rw, colMapSch, labelManager, includeStandardOnly)

            Next
        End If

       
        Dim ds As New System.Data.DataSet
        ds.Tables.Add(mappingTable)

        ' Hashtable.Add throws when the DataSet key already exists, so this expects a model state
        ' without one. Unlike the 411 list, this handler never reuses an existing DataSet.
        p_modelState.HashTable.Add("DataSet", ds)

    End Sub

    ''' <summary>
    ''' Copies one saved mapping onto the first base row whose key column, named by
    ''' manager.CustomFieldName, has the same text as the saved row's Index_911 value. For example,
    ''' a saved row with Index_911 "7" and Table_Name "Sites" sets Custom_Mapping_Table to "Sites"
    ''' on the first base row whose key column reads "7". A DBNull key becomes an empty string
    ''' through ToString, so it matches a base row whose key is empty or null. A saved row with no
    ''' match is dropped.
    ''' </summary>
    Private Sub UpdateTableWithColumnMap(ByVal dtable As DataTable, ByVal dRow As DataRow, ByVal schTColMap As Interface911_ColumnMapping, ByVal manager As Unique.Framework.SystemSetting.Data.Interface911.IFormatManager, ByVal standardOnly As Boolean)

        ' These hold column names from the schema, not values; the values are read from dRow
        ' below.
        Dim custom_Name As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.Index_911)
        Dim mapped_Table As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.Table_Name)
        Dim mapped_Field As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.Field_Name)
        Dim value As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.Set_Value)
        Dim mapped_cisco_Table As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.Cisco_Source_Name)
        Dim mapped_Cisco_Field As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.Cisco_Field_Name)
        Dim mapped_AS5300_Table As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.AS5300_Source_Name)
        Dim mapped_AS5300_Field As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.AS5300_Field_Name)
        Dim mapped_CALTETIX_Table As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.CALTETIX_Source_Name)
        Dim mapped_CALTETIX_Field As String = schTColMap.Fn(Schema.Interface911_ColumnMapping.Fields.CALTETIX_Field_Name)

        Dim custname_Value As String = dRow(custom_Name).ToString
        Dim tbl_Value As String = dRow(mapped_Table).ToString
        Dim fld_Value As String = dRow(mapped_Field).ToString
        Dim cisco_Value As String = dRow(mapped_cisco_Table).ToString
        Dim cfld_Value As String = dRow(mapped_Cisco_Field).ToString
        Dim as5300_Value As String = dRow(mapped_AS5300_Table).ToString
        Dim asfld_Value As String = dRow(mapped_AS5300_Field).ToString
        Dim caltetix_Value As String = dRow(mapped_CALTETIX_Table).ToString
        Dim necfld_Value As String = dRow(mapped_CALTETIX_Field).ToString
        Dim setvalue_Value As String = dRow(value).ToString

        Dim fieldName As String = manager.CustomFieldName
        
        ' The base table must contain the nine target columns assigned below; a missing one makes
        ' the assignment throw ArgumentException.
        For Each dr As DataRow In dtable.Rows
            Dim custFieldValue As String

            custFieldValue = dr(fieldName).ToString

            If custFieldValue = custname_Value Then
                dr("Custom_Mapping_Table") = tbl_Value
                dr("Custom_Mapping_Field") = fld_Value
                dr("Cisco_Custom_Mapping_Source") = cisco_Value
                dr("Cisco_Custom_Mapping_Field") = cfld_Value
                dr("AS5300_Custom_Mapping_Source") = as5300_Value
                dr("AS5300_Custom_Mapping_Field") = asfld_Value
                dr("CALTETIX_Custom_Mapping_Source") = caltetix_Value
                dr("CALTETIX_Custom_Mapping_Field") = necfld_Value
                dr("Custom_Value") = setvalue_Value
                ' Only the first match is updated, and later base rows with the same key keep the
                ' values they had.
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Deletes every saved mapping of one interface on the inherited Transaction, so DoUpdate's
    ''' rollback restores them.
    ''' </summary>
    Private Sub DeleteInterface911_Column_Map(ByVal Interface911GUID As Guid)
        Dim h As New DAOHelper()
        Dim conn As DbConnection = h.DB.CreateConnection

        Dim dbCommand As DbCommand = DeleteInterface911_Column_Map_Command(h, Interface911GUID)

        Dim affectedObjectCount As Integer = h.DB.ExecuteNonQuery(dbCommand, Transaction)
    End Sub

    ''' <summary>
    ''' The GUID is added through AddSQLExpression with DbType.Guid, unlike the insert, which writes
    ''' its values as quoted text.
    ''' </summary>
    Private Function DeleteInterface911_Column_Map_Command(ByVal doHelper As DAOHelper, ByVal Interface911GUID As Guid) As DbCommand
        Dim b As New DAOHelper.DAOCommandBuilder(doHelper)

        Dim sch As New Schema.Interface911_ColumnMapping
        b.AddRawSQLText("DELETE FROM " & sch.TableName)
        b.AddRawSQLText(" WHERE ")
        b.AddSQLExpression(sch.Fn(Schema.Interface911_ColumnMapping.Fields.Interface911GUID), "=", Interface911GUID, DbType.Guid)

        Return b.BuildDbCommand
    End Function

    ''' <summary>
    ''' Writes one mapping row under a new GUID key made here. The parameter list ends with
    ''' set_Value, but the column list puts Set_Value sixth, after Field_Name, and the value list
    ''' follows the column list. Any reordering of one list must be matched in the other.
    ''' </summary>
    Private Sub InsertInterface911_Column_Map(ByVal interfaceGUID As Guid, ByVal nena_Index As String, _
                                              ByVal tbl_Name As String, ByVal fld_Name As String, _
                                              ByVal cSource_Name As String, ByVal cfld_Name As String, _
                                              ByVal aSource_Name As String, ByVal afld_Name As String, _
                                              ByVal nSource_Name As String, ByVal nfld_Name As String, _
                                              ByVal set_Value As String)

        Dim h As New DAOHelper()
        Dim conn As DbConnection = h.DB.CreateConnection
        Dim b As New DAOHelper.DAOCommandBuilder(h)
        Dim sch As New Schema.Interface911_ColumnMapping
        Dim sch_GUID As String
        Dim sch_411GUID As String
        Dim sch_Nena_Index As String
        Dim sch_Table_Name As String
        Dim sch_Field_Name As String
        Dim sch_Cisco_Ctm_Source As String
        Dim sch_Cisco_Ctm_Field As String
        Dim sch_AS5300_Ctm_Source As String
        Dim sch_AS5300_Ctm_Field As String
        Dim sch_CALTETIX_Ctm_Source As String
        Dim sch_CALTETIX_Ctm_Field As String
        Dim sch_Set_Value As String
        Dim newRowGuid As New Guid

        sch_GUID = sch.Fn(Schema.Interface911_ColumnMapping.Fields.GUID)
        sch_411GUID = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Interface911GUID)
        sch_Nena_Index = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Index_911)
        sch_Table_Name = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Table_Name)
        sch_Field_Name = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Field_Name)
        sch_Cisco_Ctm_Source = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Cisco_Source_Name)
        sch_Cisco_Ctm_Field = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Cisco_Field_Name)
        sch_AS5300_Ctm_Source = sch.Fn(Schema.Interface911_ColumnMapping.Fields.AS5300_Source_Name)
        sch_AS5300_Ctm_Field = sch.Fn(Schema.Interface911_ColumnMapping.Fields.AS5300_Field_Name)
        sch_CALTETIX_Ctm_Source = sch.Fn(Schema.Interface911_ColumnMapping.Fields.CALTETIX_Source_Name)
        sch_CALTETIX_Ctm_Field = sch.Fn(Schema.Interface911_ColumnMapping.Fields.CALTETIX_Field_Name)
        sch_Set_Value = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Set_Value)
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
        ' Set_Value is the sixth column, so the sixth value below must be set_Value.
        b.AddRawSQLText(sch_Set_Value)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_Cisco_Ctm_Source)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_Cisco_Ctm_Field)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_AS5300_Ctm_Source)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_AS5300_Ctm_Field)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_CALTETIX_Ctm_Source)
        b.AddCommaToSQLText()
        b.AddRawSQLText(sch_CALTETIX_Ctm_Field)
        b.AddRawSQLText(") ")

        b.AddRawSQLText(" VALUES ")
        b.AddRawSQLText(" (")
        b.AddRawSQLText("'" & newRowGuid.ToString & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & interfaceGUID.ToString & "'")
        b.AddCommaToSQLText()
        ' Single quotes are doubled so each value stays one literal; for example, a field name
        ' Cust'Name is written as 'Cust''Name'.
        b.AddRawSQLText("'" & Replace(nena_Index, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(tbl_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(fld_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(set_Value, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(cSource_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(cfld_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(aSource_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(afld_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(nSource_Name, "'", "''") & "'")
        b.AddCommaToSQLText()
        b.AddRawSQLText("'" & Replace(nfld_Name, "'", "''") & "'")
        b.AddRawSQLText(") ")

        Dim dbCommand As DbCommand = b.BuildDbCommand()

        ' Executes on the inherited Transaction, which must already exist when this is called.
        h.DB.ExecuteNonQuery(dbCommand, Transaction)
    End Sub

    ''' <summary>
    ''' This replaces the saved rows rather than merging with them. All saved rows are deleted, then
    ''' each row of Interface_911_Custom_Table is inserted by its own command, all in one
    ''' transaction, so a failed insert keeps the old rows. Only that table name is looked up, and
    ''' without it the interface keeps no mappings.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim recordGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        ' Opens the shared connection and transaction used by the delete and by each insert.
        InitializeConnectionAndTransaction()
        Try
        'delete all existing records of this interface
        DeleteInterface911_Column_Map(recordGuid)

        ' If the model state has no DataSet entry, this is Nothing. The table lookup then throws
        ' inside the Try, and the delete is rolled back.
        Dim dsUpdate As DataSet = p_modelState.HashTable("DataSet")
        Dim dRow As DataRow
        Dim customTable As DataTable

        customTable = dsUpdate.Tables("Interface_911_Custom_Table")

        Dim sch As New Schema.Interface911_ColumnMapping
        Dim sch_Nena_Index As String
        Dim sch_Table_Name As String
        Dim sch_Field_Name As String
        Dim sch_Set_Value As String
        Dim sch_Cisco_Ctm_Source As String
        Dim sch_Cisco_Ctm_Field As String
        Dim sch_AS5300_Ctm_Source As String
        Dim sch_AS5300_Ctm_Field As String
        Dim sch_CALTETIX_Ctm_Source As String
        Dim sch_CALTETIX_Ctm_Field As String

        ' The Index_911 column name is kept in sch_Nena_Index and its cell value is passed as the
        ' insert's nena_Index argument.
        sch_Nena_Index = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Index_911)
        sch_Table_Name = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Table_Name)
        sch_Field_Name = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Field_Name)
        sch_Cisco_Ctm_Source = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Cisco_Source_Name)
        sch_Cisco_Ctm_Field = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Cisco_Field_Name)
        sch_AS5300_Ctm_Source = sch.Fn(Schema.Interface911_ColumnMapping.Fields.AS5300_Source_Name)
        sch_AS5300_Ctm_Field = sch.Fn(Schema.Interface911_ColumnMapping.Fields.AS5300_Field_Name)
        sch_CALTETIX_Ctm_Source = sch.Fn(Schema.Interface911_ColumnMapping.Fields.CALTETIX_Source_Name)
        sch_CALTETIX_Ctm_Field = sch.Fn(Schema.Interface911_ColumnMapping.Fields.CALTETIX_Field_Name)
        sch_Set_Value = sch.Fn(Schema.Interface911_ColumnMapping.Fields.Set_Value)

        'if the data set contains the custom table for Interface 911
        'it is due to the custom table being modified with the grid on the
        'tab for Interface 911 column mapping, in this case, drop all the rows
        'and re-insert the data from the data grid.
        If Not customTable Is Nothing Then
            For Each dRow In customTable.Rows
                ' Each row must have the ten schema-named columns. DataRow.Item throws
                ' ArgumentException for a missing one, and the old rows' delete is then rolled
                ' back.
                InsertInterface911_Column_Map(recordGuid, _
                                              dRow.Item(sch_Nena_Index).ToString, _
                                              dRow.Item(sch_Table_Name).ToString, _
                                              dRow.Item(sch_Field_Name).ToString, _
                                              dRow.Item(sch_Cisco_Ctm_Source).ToString, _
                                              dRow.Item(sch_Cisco_Ctm_Field).ToString, _
                                              dRow.Item(sch_AS5300_Ctm_Source).ToString, _
                                              dRow.Item(sch_AS5300_Ctm_Field).ToString, _
                                              dRow.Item(sch_CALTETIX_Ctm_Source).ToString, _
                                              dRow.Item(sch_CALTETIX_Ctm_Field).ToString, _
                                              dRow.Item(sch_Set_Value).ToString)
            Next
        End If
        ' Commit happens only after every insert succeeds; any exception skips it and goes to the
        ' rollback.
        Transaction.Commit()
        Catch
            ' Throw with no argument rethrows the original exception, with its stack trace, to the
            ' caller.
            Transaction.Rollback()
            Throw
        Finally
            ' Runs after both commit and rollback. Clearing both members means each update opens
            ' its own connection and transaction.
            Connection.Close()
            Transaction = Nothing
            Connection = Nothing
        End Try
    End Sub

End Class
