' Compares a SQL Server database's tables, columns and views against a schema DataSet, records
' each difference as a row in a change table, and can later apply those rows as DDL; it also
' creates missing tables, constraints and filegroups. FindDatabaseChanges loads every base table's
' column layout with SqlDataAdapter.FillSchema and walks each table and column through the nested
' DatabaseChangeInfo cursor. It returns a DataSet whose first table ApplyDatabaseChanges reads
' back using the same column ordinals. The public entry points open a connection manager and store
' it in m_cnxCore, because the DDL helper objects they build are constructed from that field.
' Direct SqlCommand queries meanwhile run on the caller's SqlConnection, which must already be
' open.
Option Strict Off
Option Explicit On
Imports Unique.Utilities
Imports Unique.CUtil
Imports System.Text
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DDL
Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports Unique.CoreBase.Root.DAOCore.DDL.Data
Imports Unique.CoreBase.Root.DAOCore.DDL.Command
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.DataChange
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CAIRS.Common
Imports System.Data.SqlClient
Imports Unique.Utilities.ADOMod

Partial Public Class DataADOXSqlServer
    Inherits UCDataADOXCreator


    ''' <summary>
    ''' Connection manager handed to every DDL helper (TableCreation, TableConstraintCreation,
    ''' LoadExistingConstraints, FileGroupCreation and the ApplyDatabaseChanges helper). It is
    ''' assigned inside each public entry point's Using block, so the private
    ''' SQLAddMissingSchemaToSource methods only work when called from CreateSourceDatabase.
    ''' CreateSourceDatabase and CreateMissingFileGroups reset it to Nothing in Finally.
    ''' </summary>
    Private m_cnxCore As Root.DAOCore.IConnectionManager


    ''' <summary>
    ''' Cursor-like state for one scan: the change table being filled, its cached column ordinals,
    ''' and the current database table, view, database column and schema column. The setters
    ''' cascade. Setting DtDatabase clears the current column, and setting DcDatabase clears
    ''' DbDataTypeAsString. Callers must therefore assign the type text after the column, as
    ''' VerifySchemaColumnsAgainstDb does.
    ''' </summary>
    Private Class DatabaseChangeInfo
        ''' <summary>
        ''' Changed tables and views from the DataChange schema, keyed by name. It is consulted when
        ''' a database table or view has no schema counterpart, to decide whether its absence is a
        ''' planned delete or rename.
        ''' </summary>
        Public LstChangedTablesAndViews As Generic.Dictionary(Of String, ChangeSchemaItem)
        Private m_dtChanges As DataTable
        Private m_dsToCreate As DataSet
        Private m_schChanges As DataChange
        ''' <summary>
        ''' The m_pos fields are ordinals of the change-table columns, resolved once in Initialize
        ''' so that rows can be written by integer index. ApplyDatabaseChanges applies the same
        ''' ordinals to a table passed back in, so that table must keep the column order produced by
        ''' GetDataTableFromSchema.
        ''' </summary>
        Private m_posTable As Integer
        Private m_posSchemaTable As Integer
        Private m_posDbField As Integer
        Private m_posSchField As Integer
        Private m_posDesc As Integer
        Private m_posSysAction As Integer
        Private m_posLength As Integer
        Private m_posChangeDate As Integer
        Private m_posDataType As Integer
        Private m_posDataTypeSch As Integer
        Private m_dtDatabase As DataTable
        Private m_tableName As String
        Private m_viewName As String
        Private m_dcDatabase As DataColumn
        Private m_dbColumnName As String
        Private m_dcSchema As DataColumn
        Private m_schemaColumnName As String
        Private m_dbDataTypeAsString As String
        Private m_schemaDataTypeAsString As String

        ''' <summary>
        ''' Change items of the current schema table when its schema class implements
        ''' IClsChangedSchema; otherwise Nothing. FindCurrentChangeSchemaItem searches this list.
        ''' </summary>
        Private m_lstChanges As Generic.List(Of ChangeSchemaItem)
        Private m_dtSchema As DataTable

        ''' <summary>
        ''' Scan constructor: keeps the target schema DataSet that table and column lookups run
        ''' against, and builds a fresh, empty change table.
        ''' </summary>
        Public Sub New(ByVal p_dsToCreate As DataSet)
            m_dsToCreate = p_dsToCreate

            Initialize()
        End Sub
        ''' <summary>
        ''' Leaves DsToCreate as Nothing; only CreateForApplyChanges uses it, because applying
        ''' changes needs no target schema DataSet.
        ''' </summary>
        Private Sub New()

        End Sub

        ''' <summary>
        ''' Initialize still runs so the ordinals are computed from a freshly built change table.
        ''' DtChanges is then replaced by the caller's table, and the cached ordinals are assumed to
        ''' match its layout.
        ''' </summary>
        Public Shared Function CreateForApplyChanges(ByVal p_dtChanges As DataTable) As DatabaseChangeInfo
            Dim dbCreator As New DatabaseChangeInfo
            dbCreator.Initialize()
            dbCreator.DtChanges = p_dtChanges
            Return dbCreator
        End Function

        ''' <summary>
        ''' m_dtChanges must be assigned before the ordinal lookups, because they read it through
        ''' DtChanges. A missing column name would make Columns(...) return Nothing and fail at
        ''' .Ordinal.
        ''' </summary>
        Private Sub Initialize()
            m_schChanges = New DataChange
            LstChangedTablesAndViews = SchChanges.GetChangedTablesAndViews()

            m_dtChanges = Schema.Helpers.Utility.GetDataTableFromSchema(SchChanges) 'Table changes
            m_posTable = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.Database_Table_Name)).Ordinal 'Table
            m_posSchemaTable = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.Schema_Table_Name)).Ordinal 'Table
            m_posDbField = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.Database_Field_Name)).Ordinal 'FieldName
            m_posSchField = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.Schema_Field_Name)).Ordinal 'SchemaFieldName
            m_posDesc = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.Description)).Ordinal 'Description
            m_posSysAction = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.System_Defined_Action)).Ordinal 'SystemAction
            m_posLength = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.Length_In_Schema)).Ordinal 'Max Length
            m_posChangeDate = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.Change_Date)).Ordinal 'Change date
            m_posDataType = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.SQL_Type)).Ordinal 'DataType
            m_posDataTypeSch = DtChanges.Columns(SchChanges.Fn(DataChange.Fields.Schema_Type)).Ordinal 'SchemaDataType
        End Sub

        Public Property DtChanges() As DataTable
            Get
                Return m_dtChanges
            End Get
            Private Set(ByVal value As DataTable)
                m_dtChanges = value
            End Set
        End Property

        Public ReadOnly Property DsToCreate() As DataSet
            Get
                Return m_dsToCreate
            End Get
        End Property
        Public ReadOnly Property SchChanges() As DataChange
            Get
                Return m_schChanges
            End Get
        End Property

        Public ReadOnly Property PosTable() As Integer
            Get
                Return m_posTable
            End Get
        End Property
        Public ReadOnly Property PosSchemaTable() As Integer
            Get
                Return m_posSchemaTable
            End Get
        End Property
        Public ReadOnly Property PosDbField() As Integer
            Get
                Return m_posDbField
            End Get
        End Property
        Public ReadOnly Property PosSchField() As Integer
            Get
                Return m_posSchField
            End Get
        End Property
        Public ReadOnly Property PosDesc() As Integer
            Get
                Return m_posDesc
            End Get
        End Property
        Public ReadOnly Property PosSysAction() As Integer
            Get
                Return m_posSysAction
            End Get
        End Property
        Public ReadOnly Property PosLength() As Integer
            Get
                Return m_posLength
            End Get
        End Property

        Public ReadOnly Property PosChangeDate() As Integer
            Get
                Return m_posChangeDate
            End Get
        End Property

        Public ReadOnly Property PosDataType() As Integer
            Get
                Return m_posDataType
            End Get
        End Property
        Public ReadOnly Property PosDataTypeSch() As Integer
            Get
                Return m_posDataTypeSch
            End Get
        End Property

        ''' <summary>
        ''' Captures the table name and clears the current column, so column state left over from
        ''' the previous table cannot leak into rows for this one.
        ''' </summary>
        Public Property DtDatabase() As DataTable
            Get
                Return m_dtDatabase
            End Get
            Set(ByVal value As DataTable)
                m_dtDatabase = value
                m_tableName = m_dtDatabase.TableName
                DcDatabase = Nothing
            End Set
        End Property

        ''' <summary>
        ''' There is no setter, so the name always follows the most recently assigned DtDatabase;
        ''' view rows use ViewName instead.
        ''' </summary>
        Public ReadOnly Property TableName() As String
            Get
                Return m_tableName
            End Get
        End Property
        Public Property ViewName() As String
            Get
                Return m_viewName
            End Get
            Set(ByVal value As String)
                m_viewName = value
            End Set
        End Property

        Public Property DcDatabase() As DataColumn
            Get
                Return m_dcDatabase
            End Get
            Set(ByVal value As DataColumn)
                ' When the column is Nothing, both the name and the type text are cleared.
                ' Otherwise only the name is updated. Either way the type text is cleared at the
                ' end, so it must be set after this property.
                m_dcDatabase = value
                If m_dcDatabase Is Nothing Then
                    m_dbColumnName = String.Empty
                    m_dbDataTypeAsString = String.Empty
                Else
                    m_dbColumnName = m_dcDatabase.ColumnName
                End If
                DbDataTypeAsString = String.Empty
            End Set
        End Property
        Public ReadOnly Property DbColumnName() As String
            Get
                Return m_dbColumnName
            End Get
        End Property

        Public Property DcSchema() As DataColumn
            Get
                Return m_dcSchema
            End Get
            Set(ByVal value As DataColumn)
                ' Unlike DcDatabase, assigning a non-null column keeps the previous
                ' SchemaDataTypeAsString. ColumnFoundInSchema relies on this by setting the type
                ' text before assigning DcSchema.
                m_dcSchema = value
                If m_dcSchema Is Nothing Then
                    m_schemaColumnName = String.Empty
                    m_schemaDataTypeAsString = String.Empty
                Else
                    m_schemaColumnName = m_dcSchema.ColumnName
                End If
            End Set
        End Property
        Public ReadOnly Property SchemaColumnName() As String
            Get
                Return m_schemaColumnName
            End Get
        End Property
        Public Property DbDataTypeAsString() As String
            Get
                Return m_dbDataTypeAsString
            End Get
            Set(ByVal value As String)
                m_dbDataTypeAsString = value
            End Set
        End Property
        Public Property SchemaDataTypeAsString() As String
            Get
                Return m_schemaDataTypeAsString
            End Get
            Set(ByVal value As String)
                m_schemaDataTypeAsString = value
            End Set
        End Property
        ''' <summary>
        ''' Requires DtDatabase to be set first, since the schema table is looked up by TableName. A
        ''' Nothing or non-IClsChangedSchema argument leaves the change list as Nothing. If
        ''' DsToCreate lacks the table, DtSchema becomes Nothing.
        ''' </summary>
        Public Sub SetSchemaTableData(ByVal schTable As IClsDatabaseSchema)
            Dim schChanged As IClsChangedSchema = Nothing

            m_lstChanges = Nothing
            If TypeOf schTable Is IClsChangedSchema Then
                schChanged = CType(schTable, IClsChangedSchema)
                m_lstChanges = schChanged.GetChanges()
            End If

            m_dtSchema = DsToCreate.Tables(TableName)
        End Sub
        Public ReadOnly Property DtSchema() As DataTable
            Get
                Return m_dtSchema
            End Get
        End Property

        ''' <summary>
        ''' Resolves a column name to its change item in the current table's change list through the
        ''' shared FindChangeSchemaItem helper.
        ''' </summary>
        Public Function FindCurrentChangeSchemaItem(ByVal p_columnName As String) As ChangeSchemaItem
            Return Unique.CAIRS.Common.Schema.Utility.FindChangeSchemaItem(m_lstChanges, p_columnName)
        End Function


    End Class
    ''' <summary>
    ''' Input to FindDatabaseChanges: the target schema DataSet and the names of views the schema
    ''' knows. Database views absent from LstViewNames are reported.
    ''' </summary>
    Public Class PassSchemaInfo
        Public DsToCreate As DataSet
        Public LstViewNames As Generic.List(Of String)
    End Class

    ''' <summary>
    ''' Loads the parts of DsToCreate that already exist in the database into dsSource, then creates
    ''' missing tables and constraints. It returns "Success", or warning text listing foreign keys
    ''' that could not be added.
    ''' </summary>
    Public Function CreateSourceDatabase(ByVal cnSQL As SqlConnection, ByVal DsToCreate As DataSet, ByVal sqlConnectionString As String) As String
        'Create the DAO Manager and get a connection
        Dim daoMgr As Root.DAOCore.IDAOManager = DAOFactory.CreateSqlServerDAOManager(sqlConnectionString)
        Using mConnectionManager As Root.DAOCore.IConnectionManager = daoMgr.CreateConnectionManager(ConnectionInitializationBehavior.FromConfig)
            m_cnxCore = mConnectionManager

            Try
                Dim dsSource As New DataSet
                SQLLoadExistingSchema(cnSQL, dsSource, DsToCreate)
                Return SQLAddMissingSchemaToSource(cnSQL, dsSource, DsToCreate)
            Finally
                ' The Using block disposes the manager right after this, so the field is cleared
                ' rather than left pointing at a disposed object.
                m_cnxCore = Nothing
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Each remaining database view whose name is not in lstViewNames yields one change row.
    ''' List.Contains compares strings ordinally, so a name that differs only in case is treated as
    ''' missing.
    ''' </summary>
    Private Sub FindDatabaseChanges_ViewsNotInSchema(ByVal cnSQL As SqlClient.SqlConnection, _
            ByVal lstViewNames As Generic.List(Of String), ByVal dataInfo As DatabaseChangeInfo)
        Dim lstCombined As New Generic.List(Of String)
        Dim hstCombined As New Hashtable
        LoadViewList(cnSQL, lstCombined, hstCombined)

        For Each viewName As String In lstCombined
            If viewName.StartsWith("vw_UK_") Then
                'Skip weekly views
            ElseIf Not lstViewNames.Contains(viewName) Then
                dataInfo.ViewName = viewName
                FindDatabaseChanges_ViewMissingInSchema(dataInfo)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Views are checked first, then every base table. A database table absent from the schema is
    ''' reported as missing, except sysdiagrams; a table present in both is compared column by
    ''' column. Rows accumulate in the single change table owned by dbCreator.
    ''' </summary>
    Public Function FindDatabaseChanges(ByVal cnSQL As SqlClient.SqlConnection, _
            ByVal passInfo As PassSchemaInfo) As DataSet
        Dim dbCreator As New DatabaseChangeInfo(passInfo.DsToCreate)
        FindDatabaseChanges_ViewsNotInSchema(cnSQL, passInfo.LstViewNames, dbCreator)

        Dim dsDB As New DataSet
        SQLLoadAllExistingDbTables(cnSQL, dsDB)
        For Each dtRow As DataTable In dsDB.Tables
            dbCreator.DtDatabase = dtRow

            If Not dbCreator.DsToCreate.Tables.Contains(dbCreator.TableName) Then
                Select Case dbCreator.TableName
                    Case "sysdiagrams"
                        'Ignore this table.  It is sort of internal to sql server 
                    Case Else
                        FindDatabaseChanges_TableMissingInSchema(dbCreator)
                End Select
            Else
                FindDatabaseChanges_TableFoundInSchema(dbCreator)
            End If
        Next

        Dim dsChanges As New DataSet

        ' The change table is added first so it is Tables(0), which is where ApplyDatabaseChanges
        ' reads it from; the dropdown tables built afterwards come later.
        dsChanges.Tables.Add(dbCreator.DtChanges)
        Dim ddHelper As New DropdownHelper
        ddHelper.BuildEnumDropdown(dsChanges, dbCreator.SchChanges.Fn(DataChange.Fields.System_Defined_Action), GetType(SystemActions))
        ddHelper.BuildEnumDropdown(dsChanges, dbCreator.SchChanges.Fn(DataChange.Fields.Description), GetType(Description))

        Return dsChanges
    End Function


    ''' <summary>
    ''' Handles a database column that the schema table lacks and writes exactly one row for it.
    ''' Example: a Rename item maps Cust_No to Customer_No, and the database has Cust_No but not
    ''' Customer_No. The row then carries Cust_No as the database field, Customer_No as the schema
    ''' field, and action Rename. If Customer_No already exists, the rename branch is skipped and
    ''' the row falls to the default below.
    ''' </summary>
    Private Sub FindDatabaseChanges_ColumnMissingInSchema(ByVal dataInfo As DatabaseChangeInfo)
        If dataInfo.DbColumnName.StartsWith("Added_Field_") Then
            'Ignore this column.  Client support sometimes utilizes these columns.
            'The actual FieldName is the one with UPPER_LOWER names (Major_Minor for example).
            'These 8 char names get truncated in the client IDE.
            Return
        End If
        Dim schItem As ChangeSchemaItem
        Dim bHasChangeItem As Boolean = False
        Dim dtrRowChange As DataRow

        schItem = dataInfo.FindCurrentChangeSchemaItem(dataInfo.DbColumnName)
        ' Table, database field and database type are filled on every row, whichever branch
        ' follows.
        dtrRowChange = dataInfo.DtChanges.NewRow() 'Add missing column
        dtrRowChange(dataInfo.PosTable) = dataInfo.TableName
        dtrRowChange(dataInfo.PosDbField) = dataInfo.DbColumnName
        dtrRowChange(dataInfo.PosDataType) = dataInfo.DbDataTypeAsString
        If schItem IsNot Nothing Then
            If schItem.SystemAction = DataChange.SystemActions.Rename Then
                'They renamed a data field
                If Not dataInfo.DtDatabase.Columns.Contains(schItem.NewFieldName) Then
                    bHasChangeItem = True
                    dtrRowChange(dataInfo.PosSchField) = schItem.NewFieldName
                    dtrRowChange(dataInfo.PosDesc) = DataChange.Description.Renamed_Field_In_Schema
                    dtrRowChange(dataInfo.PosSysAction) = DataChange.SystemActions.Rename
                End If
            ElseIf schItem.SystemAction = DataChange.SystemActions.Delete Then
                bHasChangeItem = True
                dtrRowChange(dataInfo.PosDesc) = DataChange.Description.Field_Deleted_In_Schema
                dtrRowChange(dataInfo.PosSysAction) = DataChange.SystemActions.Delete
            End If
            ' The change date is copied only when a rename or delete was recorded. A change item
            ' that did not apply leaves the date empty.
            If bHasChangeItem Then dtrRowChange(dataInfo.PosChangeDate) = schItem.DateChanged
        End If
        ' This is the default for an extra database column. Manual_Change_Needed rows are skipped by
        ' ApplyDatabaseChanges, so such columns are reported but never dropped.
        If Not bHasChangeItem Then
            dtrRowChange(dataInfo.PosDesc) = DataChange.Description.Extra_Field_In_Database
            dtrRowChange(dataInfo.PosSysAction) = DataChange.SystemActions.Manual_Change_Needed
        End If

        dataInfo.DtChanges.Rows.Add(dtrRowChange)
    End Sub

    ''' <summary>
    ''' Compares a column present in both the database and the schema. It can add up to three rows
    ''' for the same column: type mismatch, length too short, and nullability. Types are compared by
    ''' full type name. A Byte() database column is accepted for SqlBinary, and Byte() or DateTime
    ''' is accepted for SqlDateTime.
    ''' </summary>
    Private Sub FindDatabaseChanges_ColumnFoundInSchema(ByVal dataInfo As DatabaseChangeInfo)
        ' Indexing the schema table by the database column name is valid here because the caller
        ' has already confirmed the schema contains that name.
        dataInfo.SchemaDataTypeAsString = GetShortDataTypeName(dataInfo.DtSchema.Columns(dataInfo.DbColumnName).DataType.ToString, dataInfo.DtSchema.Columns(dataInfo.DbColumnName))
        dataInfo.DcSchema = dataInfo.DtSchema.Columns(dataInfo.DbColumnName)

        Dim dtrRowChange As DataRow

        If dataInfo.DcDatabase.DataType.ToString <> dataInfo.DcSchema.DataType.ToString Then
            Dim bIsConversionOk As Boolean = False
            If dataInfo.DcSchema.DataType Is GetType(System.Data.SqlTypes.SqlBinary) Then
                If dataInfo.DcDatabase.DataType Is GetType(Byte()) Then
                    bIsConversionOk = True
                End If
            ElseIf dataInfo.DcSchema.DataType Is GetType(System.Data.SqlTypes.SqlDateTime) Then
                If dataInfo.DcDatabase.DataType Is GetType(Byte()) OrElse dataInfo.DcDatabase.DataType Is GetType(DateTime) Then
                    bIsConversionOk = True
                End If
            End If
            If Not bIsConversionOk Then
                dtrRowChange = dataInfo.DtChanges.NewRow()
                dtrRowChange(dataInfo.PosTable) = dataInfo.TableName
                dtrRowChange(dataInfo.PosDbField) = dataInfo.DbColumnName
                dtrRowChange(dataInfo.PosSchField) = dataInfo.DbColumnName
                dtrRowChange(dataInfo.PosDesc) = DataChange.Description.Data_Type_Mismatch
                dtrRowChange(dataInfo.PosSysAction) = DataChange.SystemActions.Alter_Field_Partial
                dtrRowChange(dataInfo.PosDataType) = dataInfo.DbDataTypeAsString
                dtrRowChange(dataInfo.PosDataTypeSch) = dataInfo.SchemaDataTypeAsString
                dataInfo.DtChanges.Rows.Add(dtrRowChange)
            End If
        End If

        If dataInfo.DcSchema.DataType Is GetType(String) Then
            ' AndAlso binds tighter than OrElse, so this reads as (db shorter than schema and db
            ' above 0) or (db between 1 and Int32.MaxValue minus 1 while schema is -1). Example:
            ' db 50, schema 100 gives a row with length 100. Db 50, schema -1 gives a row with
            ' length -1. Db 200, schema 100, or db -1, gives no row.
            If dataInfo.DcDatabase.MaxLength < dataInfo.DcSchema.MaxLength AndAlso dataInfo.DcDatabase.MaxLength > 0 OrElse _
                  (dataInfo.DcDatabase.MaxLength > 0 AndAlso dataInfo.DcDatabase.MaxLength < Int32.MaxValue AndAlso dataInfo.DcSchema.MaxLength = -1) Then
                dtrRowChange = dataInfo.DtChanges.NewRow()
                dtrRowChange(dataInfo.PosTable) = dataInfo.TableName
                dtrRowChange(dataInfo.PosDbField) = dataInfo.DbColumnName
                dtrRowChange(dataInfo.PosSchField) = dataInfo.DbColumnName
                dtrRowChange(dataInfo.PosDesc) = DataChange.Description.Database_Field_Length_Too_Short
                dtrRowChange(dataInfo.PosSysAction) = DataChange.SystemActions.Alter_Field_Partial
                ' The stored length is the schema's MaxLength, which may be -1 when the schema
                ' column sets no limit.
                dtrRowChange(dataInfo.PosLength) = dataInfo.DcSchema.MaxLength
                dtrRowChange(dataInfo.PosDataType) = dataInfo.DbDataTypeAsString
                dtrRowChange(dataInfo.PosDataTypeSch) = dataInfo.SchemaDataTypeAsString
                dataInfo.DtChanges.Rows.Add(dtrRowChange)
            End If
        End If
        ' This is written independently of the rows above, so one column can produce several rows,
        ' and ApplyDatabaseChanges alters it once per row.
        If dataInfo.DcDatabase.AllowDBNull <> dataInfo.DcSchema.AllowDBNull Then
            dtrRowChange = dataInfo.DtChanges.NewRow()
            dtrRowChange(dataInfo.PosTable) = dataInfo.TableName
            dtrRowChange(dataInfo.PosDbField) = dataInfo.DbColumnName
            dtrRowChange(dataInfo.PosSchField) = dataInfo.DbColumnName
            dtrRowChange(dataInfo.PosDataType) = dataInfo.DbDataTypeAsString
            dtrRowChange(dataInfo.PosDataTypeSch) = dataInfo.SchemaDataTypeAsString
            ' A schema column that allows nulls is recorded as Alter_Field_Partial. A schema column that
            ' disallows them is recorded as Alter_Field_Full, which ApplyDatabaseChanges applies
            ' through AlterField with True.
            If dataInfo.DcSchema.AllowDBNull = True Then
                dtrRowChange(dataInfo.PosDesc) = DataChange.Description.Data_Field_Should_Be_Optional
                dtrRowChange(dataInfo.PosSysAction) = DataChange.SystemActions.Alter_Field_Partial
            Else
                dtrRowChange(dataInfo.PosDesc) = DataChange.Description.Data_Field_Should_Be_Required
                dtrRowChange(dataInfo.PosSysAction) = DataChange.SystemActions.Alter_Field_Full
            End If
            dataInfo.DtChanges.Rows.Add(dtrRowChange)
        End If
    End Sub
    ''' <summary>
    ''' Walks every database column of the current table and dispatches on whether the schema table
    ''' has it. SetSchemaTableData must run first, because it loads DtSchema and the change list
    ''' that both branches read.
    ''' </summary>
    Private Sub FindDatabaseChanges_VerifySchemaColumnsAgainstDb(ByVal dataInfo As DatabaseChangeInfo)

        dataInfo.SetSchemaTableData(GetSchemaClassFromTableName(dataInfo.TableName))
        For Each col As DataColumn In dataInfo.DtDatabase.Columns
            dataInfo.DcDatabase = col

            ' Set after DcDatabase, whose setter clears it. For example, System.String with
            ' MaxLength 50 becomes String(50).
            dataInfo.DbDataTypeAsString = GetShortDataTypeName(col.DataType.ToString(), col)

            If Not dataInfo.DtSchema.Columns.Contains(dataInfo.DbColumnName) Then
                FindDatabaseChanges_ColumnMissingInSchema(dataInfo)
            Else
                FindDatabaseChanges_ColumnFoundInSchema(dataInfo)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Walks schema columns that the database table lacks. Only for columns that disallow nulls, it
    ''' checks whether a Rename change item explains the absence, meaning its old field name still
    ''' exists in the database. The outcome is held in bHasChangeItem.
    ''' </summary>
    Private Sub FindDatabaseChanges_VerifyDbColumnsAgainstSchema(ByVal dataInfo As DatabaseChangeInfo)
        For Each col As DataColumn In dataInfo.DtSchema.Columns
            dataInfo.DcSchema = col
            dataInfo.SchemaDataTypeAsString = GetShortDataTypeName(dataInfo.DcSchema.DataType.ToString(), dataInfo.DcSchema)

            If Not dataInfo.DtDatabase.Columns.Contains(dataInfo.SchemaColumnName) Then 'Only need table and field name
                If Not col.AllowDBNull Then
                    Dim schItem As ChangeSchemaItem
                    Dim bHasChangeItem As Boolean = False
                    schItem = dataInfo.FindCurrentChangeSchemaItem(dataInfo.SchemaColumnName)
                    If schItem IsNot Nothing AndAlso schItem.SystemAction = DataChange.SystemActions.Rename Then
                        'They renamed a data field.  
                        If dataInfo.DtDatabase.Columns.Contains(schItem.OldFieldName) Then
                            'Presumably, this is the renamed data field.  
                            bHasChangeItem = True
                        End If
                    End If

                    If Not bHasChangeItem Then
                        'Write new column
                    End If
                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Order matters: the first pass calls SetSchemaTableData, which loads the DtSchema and change
    ''' list the second pass relies on.
    ''' </summary>
    Private Sub FindDatabaseChanges_TableFoundInSchema(ByVal dataInfo As DatabaseChangeInfo)
        FindDatabaseChanges_VerifySchemaColumnsAgainstDb(dataInfo)
        FindDatabaseChanges_VerifyDbColumnsAgainstSchema(dataInfo)
    End Sub
    ''' <summary>
    ''' A database table with no schema table. With no change item, action and description stay 0,
    ''' and ApplyDatabaseChanges skips such rows, so the table is only reported. Delete_Table
    ''' records the action with description 0. Rename_Table also stores the new name, which
    ''' ApplyDatabaseChanges passes to RenameTable. Any other action throws and aborts the whole
    ''' FindDatabaseChanges call.
    ''' </summary>
    Private Sub FindDatabaseChanges_TableMissingInSchema(ByVal dataInfo As DatabaseChangeInfo)
        Dim drRowChange As DataRow = dataInfo.DtChanges.NewRow()
        Dim iSystemAction As DataChange.SystemActions = 0
        Dim iDesc As DataChange.Description = 0
        Dim schItem As ChangeSchemaItem = Nothing

        If dataInfo.LstChangedTablesAndViews.TryGetValue(dataInfo.TableName, schItem) Then
            Select Case schItem.SystemAction
                Case DataChange.SystemActions.Delete_Table
                    iSystemAction = DataChange.SystemActions.Delete_Table
                Case DataChange.SystemActions.Rename_Table
                    iSystemAction = DataChange.SystemActions.Rename_Table
                    drRowChange(dataInfo.PosSchemaTable) = schItem.NewTableName
                    iDesc = DataChange.Description.Renamed_Table_In_Schema
                Case Else
                    Throw New ApplicationException("Invalid system action specified for missing table management.  Table name = " & dataInfo.TableName)
            End Select
        End If
        drRowChange(dataInfo.PosTable) = dataInfo.TableName
        drRowChange(dataInfo.PosDesc) = iDesc
        drRowChange(dataInfo.PosSysAction) = iSystemAction
        dataInfo.DtChanges.Rows.Add(drRowChange)
    End Sub
    ''' <summary>
    ''' The view name goes into the table-name column, which ApplyDatabaseChanges later hands to
    ''' DeleteView. The description is always Extra_View_In_Database. The action is Delete_View when
    ''' a change item says so; otherwise it is 0, and the view is reported but left in place.
    ''' </summary>
    Private Sub FindDatabaseChanges_ViewMissingInSchema(ByVal dataInfo As DatabaseChangeInfo)
        Dim iSystemAction As DataChange.SystemActions = 0
        Dim schItem As ChangeSchemaItem = Nothing
        If dataInfo.LstChangedTablesAndViews.TryGetValue(dataInfo.ViewName, schItem) Then
            Select Case schItem.SystemAction
                Case DataChange.SystemActions.Delete_View
                    iSystemAction = DataChange.SystemActions.Delete_View
                Case Else
                    Throw New ApplicationException("Invalid system action specified for missing view management.  View name = " & dataInfo.ViewName)
            End Select
        End If

        Dim drRowChange As DataRow = dataInfo.DtChanges.NewRow()
        drRowChange(dataInfo.PosTable) = dataInfo.ViewName
        drRowChange(dataInfo.PosDesc) = DataChange.Description.Extra_View_In_Database
        drRowChange(dataInfo.PosSysAction) = iSystemAction
        dataInfo.DtChanges.Rows.Add(drRowChange)
    End Sub

    ''' <summary>
    ''' With no column there is no length suffix, so only the short type name is returned.
    ''' </summary>
    Private Function GetShortDataTypeName(ByVal sWholeDataTypeName As String) As String
        Return GetShortDataTypeName(sWholeDataTypeName, Nothing)
    End Function
    ''' <summary>
    ''' Keeps the text after the last period and appends MaxLength when it is positive. Examples:
    ''' System.Data.SqlTypes.SqlDateTime gives SqlDateTime, and System.String with MaxLength 50
    ''' gives String(50). MaxLength -1 gives String. A name without a period is returned unchanged.
    ''' </summary>
    Private Function GetShortDataTypeName(ByVal sWholeDataTypeName As String, ByVal col As DataColumn) As String
        Dim nLastPeriod As Integer
        Dim nLength As Integer = 0

        If col IsNot Nothing Then nLength = col.MaxLength

        ' Despite its name, nLastPeriod holds the number of period-separated parts, so a value
        ' above 1 means at least one period is present.
        nLastPeriod = sWholeDataTypeName.Split("."c).Length
        If nLastPeriod > 1 Then
            GetShortDataTypeName = sWholeDataTypeName.Split("."c)(sWholeDataTypeName.Split("."c).Length - 1)
        Else
            GetShortDataTypeName = sWholeDataTypeName
        End If
        If nLength > 0 Then
            GetShortDataTypeName = GetShortDataTypeName & "(" & nLength.ToString() & ")"
        End If
    End Function

    ''' <summary>
    ''' Carries the connection, table, current database field name and new field name to
    ''' BeforeFieldRename handlers. The constructor is Friend, so only this assembly creates
    ''' instances.
    ''' </summary>
    Public Class FieldRenameEventArgs
        Inherits EventArgs

        Private m_cnSQL As SqlClient.SqlConnection
        Private m_tableName As String
        Private m_dataFieldName As String
        Private m_schemaFieldName As String

        Friend Sub New(ByVal p_cnSQL As SqlConnection, ByVal p_tableName As String, ByVal p_dataFieldName As String, ByVal p_schemaFieldName As String)

            m_cnSQL = p_cnSQL
            m_tableName = p_tableName
            m_dataFieldName = p_dataFieldName
            m_schemaFieldName = p_schemaFieldName
        End Sub

        Public ReadOnly Property CnSQL() As SqlClient.SqlConnection
            Get
                Return m_cnSQL
            End Get
        End Property
        Public ReadOnly Property TableName() As String
            Get
                Return m_tableName
            End Get
        End Property
        Public ReadOnly Property DataFieldName() As String
            Get
                Return m_dataFieldName
            End Get
        End Property
        Public ReadOnly Property SchemaFieldName() As String
            Get
                Return m_schemaFieldName
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Raised immediately before RenameField, while the column still has its data-side name, so
    ''' handlers can use the same connection against it.
    ''' </summary>
    Public Event BeforeFieldRename(ByVal sender As Object, ByVal e As FieldRenameEventArgs)
    ''' <summary>
    ''' This method ensures that the current db structure matches what is
    ''' specified in the db schema
    ''' </summary>
    ''' <param name="CnSQL">The database connection</param>
    ''' <param name="dsChanges">The list of changes to make</param>
    ''' <remarks></remarks>
    Public Sub ApplyDatabaseChanges(ByVal CnSQL As SqlConnection, ByVal dsChanges As DataSet, ByVal sqlConnectionString As String)
        ' When IsDatasetWithRows reports nothing to apply, the method returns before any
        ' connection manager is created.
        If Not IsDatasetWithRows(dsChanges) Then Return

        'Create the DAO Manager and get a connection
        Dim daoMgr As Root.DAOCore.IDAOManager = DAOFactory.CreateSqlServerDAOManager(sqlConnectionString)
        Using mConnectionManager As Root.DAOCore.IConnectionManager = daoMgr.CreateConnectionManager(ConnectionInitializationBehavior.FromConfig)
            m_cnxCore = mConnectionManager

            ' Tables(0) must be a change table in the DataChange layout, such as the one
            ' FindDatabaseChanges returns, because the cached ordinals index into it.
            Dim dbCreator As DatabaseChangeInfo = DatabaseChangeInfo.CreateForApplyChanges(dsChanges.Tables(0))
            Dim tableCreate As New Root.DAOCore.DDL.ApplyDatabaseChanges(m_cnxCore)
            Dim systemAction As SystemActions

            Dim sTableName As String
            Dim sFieldNameSchema As String
            Dim sFieldNameData As String
            Dim sFieldNameNew As String
            Dim schClass As IClsDatabaseSchema
            Dim dtSchema As DataTable
            Dim col As DataColumn = Nothing
            Dim htReconstraintTables As New Hashtable()
            Dim sSchemaTable As String

            For Each changeRow As DataRow In dbCreator.DtChanges.Rows
                systemAction = CType(changeRow(dbCreator.PosSysAction), DataChange.SystemActions)
                Select Case systemAction
                    ' Rows with action 0 (no matching change item), Manual_Change_Needed and
                    ' Perform_User_Defined_Action are report-only and produce no DDL.
                    Case 0, DataChange.SystemActions.Manual_Change_Needed, DataChange.SystemActions.Perform_User_Defined_Action
                        Continue For
                    Case Else
                        'ok
                End Select
                sTableName = CType(changeRow(dbCreator.PosTable), String)
                ' Read through ObjectToCStr because only Rename_Table rows fill the schema-table
                ' column.
                sSchemaTable = StringManip.ObjectToCStr(changeRow(dbCreator.PosSchemaTable))
                If Not htReconstraintTables.Contains(sTableName) Then htReconstraintTables.Add(sTableName, sTableName)
                sFieldNameNew = changeRow(dbCreator.PosSchField).ToString() 'This is the new name to pick up schema changes
                sFieldNameData = changeRow(dbCreator.PosDbField).ToString()  'This is the original name in dbo
                ' Example: a rename row with database field Cust_No and schema field Customer_No
                ' looks up Customer_No in the schema but removes constraints on Cust_No. A row
                ' with no schema field uses the database name for both.
                If sFieldNameNew = String.Empty Then
                    sFieldNameSchema = sFieldNameData 'Schema columns has no changes
                Else
                    sFieldNameSchema = sFieldNameNew
                End If
                ' Table-level rows (Delete_Table, Rename_Table, Delete_View) carry no field names,
                ' so constraints are removed from the whole object before the action runs.
                If sFieldNameSchema = String.Empty Then
                    tableCreate.RemoveConstraintsOnTable(sTableName)
                Else
                    tableCreate.RemoveConstraintsOnColumn(sTableName, sFieldNameData)
                End If


                'Find a column for altering the field
                col = Nothing
                ' The schema table is rebuilt for each row. col stays Nothing when the table has
                ' no schema class or the column is absent, and the alter and rename branches then
                ' do nothing.
                schClass = GetSchemaClassFromTableName(sTableName)
                If schClass IsNot Nothing Then 'It should always be true unless the schema is changed and a column is removed from the schema
                    dtSchema = Schema.Helpers.Utility.GetDataTableFromSchema(schClass)
                    If dtSchema.Columns.Contains(sFieldNameSchema) Then
                        col = dtSchema.Columns(sFieldNameSchema)
                    End If
                End If

                Select Case systemAction
                    Case DataChange.SystemActions.Alter_Field_Partial  'Schema field resized
                        If col Is Nothing Then
                            'Table or field name not in schema anymore.  
                        Else
                            ' Covers the Alter_Field_Partial rows: type mismatches, short lengths,
                            ' and columns that should allow nulls.
                            tableCreate.AlterField(sTableName, col)
                        End If

                    Case DataChange.SystemActions.Alter_Field_Full 'Schema considers this field nullable.
                        If col Is Nothing Then
                            'Table or field name not in schema anymore.  
                        Else
                            tableCreate.AlterField(sTableName, col, True)
                        End If

                    Case DataChange.SystemActions.Delete 'Schema column has been removed
                        ' Deletion uses the database name and does not need a schema column.
                        tableCreate.DeleteField(sTableName, sFieldNameData)

                    Case DataChange.SystemActions.Rename 'Schema column is renamed
                        If col Is Nothing Then
                            'Table or field name not in schema anymore.  
                        Else
                            ' Handlers receive the old and new names before the column is renamed.
                            RaiseEvent BeforeFieldRename(Me, New FieldRenameEventArgs(CnSQL, sTableName, sFieldNameData, sFieldNameNew))

                            tableCreate.RenameField(sTableName, sFieldNameData, sFieldNameNew)
                        End If

                    Case SystemActions.Delete_Table
                        tableCreate.DeleteTable(sTableName)

                    Case SystemActions.Delete_View
                        tableCreate.DeleteView(sTableName)

                    Case SystemActions.Rename_Table
                        ' The target name comes from the schema-table column filled by
                        ' FindDatabaseChanges_TableMissingInSchema.
                        tableCreate.RenameTable(sTableName, sSchemaTable)
                    Case Else
                        'We will never find this situation
                End Select
            Next
        End Using
    End Sub


    ''' <summary>
    ''' Asks FileGroupCreation to create each listed filegroup when it is missing. The bracketed
    ''' name of the database behind cnSQL and the shared file path are passed through for every
    ''' group.
    ''' </summary>
    Public Sub CreateMissingFileGroups(ByVal cnSQL As SqlConnection, _
            ByVal lstGroups As Generic.List(Of Component.FileGroup), _
            ByVal p_fileGroupPath As String, ByVal sqlConnectionString As String)
        'Create the DAO Manager and get a connection
        Dim daoMgr As Root.DAOCore.IDAOManager = DAOFactory.CreateSqlServerDAOManager(sqlConnectionString)

        Using mConnectionManager As Root.DAOCore.IConnectionManager = daoMgr.CreateConnectionManager(ConnectionInitializationBehavior.FromConfig)
            m_cnxCore = mConnectionManager

            Try
                Dim fgCreate As New FileGroupCreation(m_cnxCore)

                'the target db name
                Dim DBName As String = GetDatabaseName(cnSQL)

                For Each group As Component.FileGroup In lstGroups
                    fgCreate.CreateFileGroupIfMissing(group, DBName, p_fileGroupPath)
                Next
            Finally
                m_cnxCore = Nothing
            End Try

        End Using
    End Sub
    ''' <summary>
    ''' Adds the filegroup and then its files only when sys.filegroups has no group of that name.
    ''' Any failure is rethrown as a DataException naming the group, with the original exception
    ''' kept as the inner one.
    ''' </summary>
    Private Sub CreateMissingFileGroups_AddGroupIfMissing(ByVal cnSQL As SqlConnection, ByVal group As Component.FileGroup, _
               ByVal p_fileGroupPath As String)
        Try
            If CreateMissingFileGroups_DoesGroupExist(cnSQL, group.Name) Then
                'Ignore this group if it is already there
            Else
                CreateMissingFileGroups_AddGroup(cnSQL, group)
                CreateMissingFileGroups_AddFiles(cnSQL, group, p_fileGroupPath)
            End If
        Catch ex As Exception
            Throw New DataException("Failed to create filegroup, " & group.Name, ex)
        End Try

    End Sub
    ''' <summary>
    ''' A Nothing name is sent as String.Empty so the parameter always carries a value. Any positive
    ''' count means the group exists.
    ''' </summary>
    Private Function CreateMissingFileGroups_DoesGroupExist(ByVal cnSQL As SqlConnection, ByVal fileGroupName As String) As Boolean
        Using cmd As New SqlClient.SqlCommand("SELECT count(*) FROM sys.filegroups WHERE name = @name", cnSQL)
            cmd.Parameters.AddWithValue("@name", If(fileGroupName, String.Empty))
            Dim val As Integer = CInt(cmd.ExecuteScalar)
            Return val > 0
        End Using
    End Function
    ''' <summary>
    ''' The database name is bracketed by GetDatabaseName; the group name is inserted as given.
    ''' </summary>
    Private Sub CreateMissingFileGroups_AddGroup(ByVal cnSQL As SqlConnection, ByVal group As Component.FileGroup)
        Dim sDB As String = GetDatabaseName(cnSQL)
        Dim sSql As String = ("ALTER DATABASE " & sDB & " ADD FILEGROUP " & group.Name)
        Using cmd As New SqlClient.SqlCommand(sSql, cnSQL)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Adds TotalFiles data files to the group. Example: database Sales, group Idx and two files
    ''' give logical names Sales_Idx1 and Sales_Idx2, stored as Sales_Idx1.ndf and Sales_Idx2.ndf
    ''' under the given path. The loop variable is a Byte, so TotalFiles must fit 0 to 255, and 0
    ''' adds no file.
    ''' </summary>
    Private Sub CreateMissingFileGroups_AddFiles(ByVal cnSQL As SqlConnection, ByVal group As Component.FileGroup, _
            ByVal p_fileGroupPath As String)
        Dim sDB As String = GetDatabaseName(cnSQL)

        For N As Byte = 1 To group.TotalFiles
            Dim sCurrDbName As String = cnSQL.Database & "_" & group.Name & N.ToString()
            Dim sCurrFileName As String = FileHelperFunctions.CombinePathAndFileName(p_fileGroupPath, sCurrDbName & ".ndf")
            Dim sSql As New StringBuilder
            sSql.Append("ALTER DATABASE ").Append(sDB).Append(" ADD FILE (")
            ' Single quotes are doubled so the names stay valid inside the N'...' literals.
            sSql.Append("NAME = N'").Append(Replace(sCurrDbName, "'", "''")).Append("'")
            sSql.Append(", FILENAME = N'").Append(Replace(sCurrFileName, "'", "''")).Append("'")
            sSql.Append(", SIZE = 2048KB, FILEGROWTH = 10240KB") 'Size is 2 MB, FILEGROWTH is 10 MB 
            sSql.Append(") TO FILEGROUP ").Append(group.Name)

            Using cmd As New SqlClient.SqlCommand(sSql.ToString(), cnSQL)
                cmd.ExecuteNonQuery()
            End Using
        Next

    End Sub

    ''' <summary>
    ''' Brackets the current database name so it can be used directly as an identifier in ALTER
    ''' DATABASE.
    ''' </summary>
    Private Function GetDatabaseName(ByVal cnSQL As SqlConnection) As String
        Return "[" & cnSQL.Database & "]"
    End Function

    ''' <summary>
    ''' Tables are created before constraints, because every constraint attaches to a table that
    ''' must already exist.
    ''' </summary>
    Private Function SQLAddMissingSchemaToSource(ByVal cnSQL As SqlConnection, ByVal DsSource As DataSet, ByVal DsToCreate As DataSet) As String
        SQLAddMissingSchemaToSource_AddMissingTables(cnSQL, DsToCreate, DsSource)
        Return SQLAddMissingSchemaToSource_AddMissingConstraints(cnSQL, DsToCreate, DsSource)
    End Function

    ''' <summary>
    ''' Runs three passes over DsToCreate. The first removes database objects not in the schema. The
    ''' second adds missing unique constraints and indexes or moves them to the right filegroup. The
    ''' third adds missing foreign keys. Foreign keys come last so the keys they reference exist
    ''' first. Failed foreign keys are collected into the returned warning instead of stopping the
    ''' run.
    ''' </summary>
    Private Function SQLAddMissingSchemaToSource_AddMissingConstraints(ByVal cnSQL As SqlConnection, ByVal DsToCreate As DataSet, ByVal DsSource As DataSet) As String
        Dim lbl As System.Data.Constraint
        Dim dtSource As DataTable
        Dim bDsToCreateHasData As Boolean = False
        Dim constrLevel As New TableConstraintCreation(m_cnxCore)
        Dim bIsSuccess As Boolean = True
        Dim sFailedForeignConstraintsDescription As String = String.Empty
        Dim cmdSqlForeign As LoadExistingConstraints
        Dim lstExistingConstraints As Generic.List(Of ConstraintAndIndexInfo)

        For Each dtSource In DsToCreate.Tables
            dbCreatorMessages.GeneralMessage = "Processing TABLE: " & dtSource.TableName

            Dim htFoundConstraints As New Hashtable()

            For Each lbl In dtSource.Constraints
                htFoundConstraints.Add(lbl.ConstraintName, lbl)
            Next
            Try
                constrLevel.DeleteObjectsNotInSchema(htFoundConstraints, dtSource, bDsToCreateHasData)
            Catch ex As DataException
                ' A DataException from the helper is rethrown as a plain Exception with the same
                ' message, keeping the original as the inner exception.
                Throw New Exception(ex.Message, ex)
            End Try
        Next

        'Local variables
        Dim sFile As String = String.Empty
        Dim bSourceHasTable As Boolean
        Dim bSourceHasConstraint As Boolean
        For Each dtSource In DsToCreate.Tables
            dbCreatorMessages.GeneralMessage = "Processing TABLE: " & dtSource.TableName

            For Each lbl In dtSource.Constraints
                If lbl.ConstraintName.StartsWith("FK") Then Continue For 'Foreign keys can go in any file and since they have the same name during design, they may differ during implementation
                ' The filegroup is chosen once per table. The first non-FK constraint sets sFile
                ' from its FileGroup property, or to Main if it has none, and later constraints of
                ' that table reuse it until the reset after the loop. Example: a key without the
                ' property followed by an index marked Idx puts both in Main.
                If sFile = String.Empty And lbl.ExtendedProperties.Contains(ADOMod.EnumIndexExtendedProperties.FileGroup.ToString) Then
                    sFile = DirectCast(lbl.ExtendedProperties(ADOMod.EnumIndexExtendedProperties.FileGroup.ToString()), String)
                ElseIf sFile = String.Empty Then
                    sFile = "Main"
                End If

                dbCreatorMessages.GeneralMessage = "Processing CONSTRAINT or INDEX: " & lbl.ConstraintName

                ' DsSource was loaded before AddMissingTables ran, so a table created in this run
                ' counts as absent here, and all its unique constraints are added.
                bSourceHasTable = DsSource.Tables.Contains(dtSource.TableName)

                bSourceHasConstraint = False
                If bSourceHasTable Then
                    bSourceHasConstraint = DsSource.Tables(dtSource.TableName).Constraints.Contains(lbl.ConstraintName)
                    If bSourceHasConstraint Then
                        'Make sure it is on the right file group
                        constrLevel.RecreateConstraintIfInWrongFileGroup(lbl, sFile, bDsToCreateHasData)
                    End If
                End If
                'Missing Unique constraint will be added
                If Not bSourceHasTable OrElse Not bSourceHasConstraint Then
                    ' Only unique constraints are created in this pass; foreign keys are left for
                    ' the third pass.
                    If TypeOf lbl Is UniqueConstraint Then constrLevel.AddMissingUniqueConstraintToSource(CType(lbl, UniqueConstraint), sFile)
                End If
            Next
            sFile = String.Empty
        Next

        cmdSqlForeign = New LoadExistingConstraints(m_cnxCore)

        lstExistingConstraints = New Generic.List(Of ConstraintAndIndexInfo)

        For Each dtSource In DsToCreate.Tables
            dbCreatorMessages.GeneralMessage = "Processing TABLE: " & dtSource.TableName

            ' Existing constraints are queried from the database for each table after the earlier
            ' passes, so constraints created moments ago are found.
            lstExistingConstraints = cmdSqlForeign.Load(dtSource.TableName)

            'find missing constraints.
            For Each lbl In dtSource.Constraints
                dbCreatorMessages.GeneralMessage = "Processing FOREIGN CONSTRAINT: " & lbl.ConstraintName
                'if foreign constraint does not exist -> add missing constraints

                If lstExistingConstraints.Find(Function(inx) inx.Name = lbl.ConstraintName) Is Nothing AndAlso
                    (bDsToCreateHasData OrElse Not DsSource.Tables.Contains(dtSource.TableName) OrElse
                    Not DsSource.Tables(dtSource.TableName).Constraints.Contains(lbl.ConstraintName)) AndAlso
                    TypeOf lbl Is ForeignKeyConstraint AndAlso
                    Not constrLevel.AddMissingForeignConstraintToSource(CType(lbl, ForeignKeyConstraint)) Then
                    bIsSuccess = False
                    ' Example result: the warning header, then one line per failure such as
                    ' FK_Order_Customer on Table: Order.
                    If sFailedForeignConstraintsDescription = String.Empty Then sFailedForeignConstraintsDescription = "WARNING: The following foreign key constraints were not added -"
                    sFailedForeignConstraintsDescription &= vbCrLf & lbl.ConstraintName & " on Table: " & lbl.Table.TableName
                End If

            Next

        Next
        If Not bIsSuccess Then Return sFailedForeignConstraintsDescription Else Return "Success"
    End Function

    ''' <summary>
    ''' Calls CreateTableIfMissing for every schema table in DsToCreate order, and disposes the
    ''' helper in Finally even when a table fails.
    ''' </summary>
    Private Sub SQLAddMissingSchemaToSource_AddMissingTables(ByVal cnSQL As SqlConnection, ByVal DsToCreate As DataSet, ByVal DsSource As DataSet)
        Dim dtSource As DataTable 'Table definition, not data
        Dim tableLevelCreate As New TableCreation(m_cnxCore)

        Try
            For Each dtSource In DsToCreate.Tables
                dbCreatorMessages.GeneralMessage = "Adding or updating table: " & dtSource.TableName
                tableLevelCreate.CreateTableIfMissing(dtSource)
            Next
        Finally
            If tableLevelCreate IsNot Nothing Then DirectCast(tableLevelCreate, IDisposable).Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The first loop confirms each target table exists, loads its column layout into DsSource
    ''' under the target name, and clears its constraints. The second loop then loads the
    ''' constraints that really exist. The loops are separate because a foreign key is rebuilt
    ''' against DsSource, and its related table may come later in DsToCreate.
    ''' </summary>
    Private Sub SQLLoadExistingSchema(ByVal cnSQL As SqlConnection, ByVal DsSource As DataSet, ByVal DsToCreate As DataSet)
        Dim dtToCreate As DataTable 'Table definition, not data
        Dim dtNew As DataTable
        Dim clTables As New Collection

        'Connected layer
        Using cmdSql As New SqlCommand()
            cmdSql.Connection = cnSQL
            'In this method, the database could be large and there are many queries issued
            cmdSql.CommandTimeout = CommandTimeoutExtended
            Using da As New SqlDataAdapter(cmdSql)

                '1  Do tables exist?
                For Each dtToCreate In DsToCreate.Tables
                    dbCreatorMessages.GeneralMessage = "Loading existing info for TABLE: " & dtToCreate.TableName

                    ' GROUP BY returns no row when the table is absent. ExecuteScalar then gives
                    ' Nothing, and CInt(Nothing) is 0.
                    cmdSql.CommandText = "SELECT count(table_name) FROM INFORMATION_SCHEMA.tables WHERE " & _
                        ADOMod.SQLExpr("table_name", dtToCreate.TableName) & _
                        " GROUP BY table_name"

                    If CInt(cmdSql.ExecuteScalar()) > 0 Then
                        'Load the schema
                        cmdSql.CommandText = "SELECT * FROM " & SQLAddBracketsToName(dtToCreate.TableName)
                        ' The adapter wraps cmdSql, so it runs the SELECT just placed in
                        ' CommandText.
                        da.FillSchema(DsSource, SchemaType.Source)  'Loaded the table but not any of the constraints
                        ' FillSchema adds the table under the adapter's default name. Renaming it
                        ' straight away keeps the next FillSchema call from mapping onto the same
                        ' default-named table.
                        dtNew = DsSource.Tables(DsSource.Tables.Count - 1)
                        dtNew.TableName = dtToCreate.TableName

                        ' Constraints inferred by FillSchema are dropped, so only those confirmed
                        ' by SQLLoadExistingSchema_LoadConstraints remain.
                        dtNew.Constraints.Clear()
                        clTables.Add(dtToCreate, dtToCreate.TableName)
                    End If
                Next

                For Each dtToCreate In clTables
                    dtNew = DsSource.Tables(dtToCreate.TableName)

                    SQLLoadExistingSchema_LoadConstraints(cnSQL, dtNew, dtToCreate, DsSource)
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Lists base tables outside schemas matching bcms_%, then loads each table's column layout
    ''' into its own DataTable in DsSource. An empty result returns early and leaves DsSource empty.
    ''' The names are read fully before FillSchema reuses the command, because the reader must be
    ''' closed before the connection can run another command.
    ''' </summary>
    Private Sub SQLLoadAllExistingDbTables(ByVal cnSQL As SqlClient.SqlConnection, ByVal DsSource As DataSet)

        Dim sTable As String
        Dim nColOrdinal As Integer
        Dim lst As Generic.List(Of String)

        'Connected layer
        Using cmdSql As New SqlCommand()
            cmdSql.Connection = cnSQL
            'In this method, the database could be large and there are many queries issued
            cmdSql.CommandTimeout = CommandTimeoutExtended
            cmdSql.CommandText = "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.tables WHERE TABLE_TYPE = 'BASE TABLE' AND TABLE_SCHEMA NOT LIKE 'bcms_%' "

            lst = New Generic.List(Of String)
            Using sRdr As SqlDataReader = cmdSql.ExecuteReader()
                If Not sRdr.HasRows Then Return

                nColOrdinal = sRdr.GetOrdinal("TABLE_NAME")
                'Get all the table names into a list
                While sRdr.Read()
                    sTable = sRdr.GetString(nColOrdinal)
                    lst.Add(sTable)
                End While

            End Using

            Using da As New SqlDataAdapter(cmdSql)
                Dim dt As DataTable
                For Each sTableName As String In lst
                    cmdSql.CommandText = "SELECT * FROM " & SQLAddBracketsToName(sTableName)
                    dt = New DataTable(sTableName)
                    ' Filling a DataTable that is already named keeps that name, so no rename is
                    ' needed here.
                    da.FillSchema(dt, SchemaType.Source)
                    ' Constraints are cleared because FindDatabaseChanges compares only columns.
                    dt.Constraints.Clear()
                    DsSource.Tables.Add(dt)
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Load all constaraints on a table in Database (DtSource).
    ''' </summary>
    ''' <param name="cnSQL"></param>
    ''' <param name="DtSource"></param>
    ''' <param name="DtToCreate"></param>
    ''' <param name="DsSource">DsSource should only have at most 1 table (and any constraints)</param>
    ''' <remarks></remarks>
    Private Sub SQLLoadExistingSchema_LoadConstraints(ByVal cnSQL As SqlConnection, ByVal DtSource As DataTable, ByVal DtToCreate As DataTable, ByVal DsSource As DataSet)
        ' Clears DtSource's constraints, then checks each target constraint against the database.
        ' Unique constraints are matched by name in sys.indexes, with no table filter; other
        ' constraints are matched by table and name in TABLE_CONSTRAINTS. Each one found is
        ' rebuilt with CreateMatchingConstraint and added. Any failure is rethrown with the table
        ' name.
        Dim cmdSql As New SqlCommand
        Dim sql As StringBuilder
        Dim tableName As String = DtToCreate.TableName

        Try
            'Connected layer
            cmdSql.Connection = cnSQL

            'it will clear all constraints from source table and after that 
            'replace it by all constraints in dbo.
            If DtSource.Constraints.Count > 0 Then DtSource.Constraints.Clear()

            For Each cons As Constraint In DtToCreate.Constraints

                dbCreatorMessages.GeneralMessage = "Loading info about existing CONSTRAINT or INDEX: " & cons.ConstraintName

                sql = New StringBuilder(512)
                If TypeOf cons Is UniqueConstraint Then
                    sql.Append("SELECT count(name) from sys.indexes WHERE ")
                    sql.Append(ADOMod.SQLExpr("name", cons.ConstraintName))
                Else
                    'Foreign keys and other major constraints
                    sql.Append("SELECT count(constraint_name) FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS WHERE ")
                    sql.Append(ADOMod.SQLExpr("table_name", DtSource.TableName))
                    sql.Append(" AND ")
                    sql.Append(ADOMod.SQLExpr("constraint_name", cons.ConstraintName))
                    sql.Append(" GROUP BY table_name, constraint_name")
                End If

                cmdSql.CommandText = sql.ToString

                ' The TABLE_CONSTRAINTS query uses GROUP BY and returns no row when nothing
                ' matches, which CInt turns into 0. The sys.indexes count always returns a row.
                If CInt(cmdSql.ExecuteScalar) > 0 Then
                    If TypeOf cons Is UniqueConstraint Then
                        DtSource.Constraints.Add(CreateMatchingConstraint(DtSource, CType(cons, UniqueConstraint)))
                    ElseIf TypeOf cons Is ForeignKeyConstraint Then
                        ' The foreign-key overload takes the whole DataSet, so its related table
                        ' must already be loaded in DsSource.
                        DtSource.Constraints.Add(CreateMatchingConstraint(DsSource, CType(cons, ForeignKeyConstraint)))
                    Else
                        'This is not a critical error, which does happen from time to time.
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New Exception("Failed to load contraints for table, " & tableName, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Appends view names from schemas not matching bcms%, optionally limited to a name prefix. The
    ''' hashtable removes duplicates, so a name found under two schemas is listed once, in reader
    ''' order. Entries already in the caller's list and hashtable are kept and suppress repeats.
    ''' </summary>
    Private Sub LoadViewList(ByVal cnSQL As SqlConnection, ByVal lst As List(Of String), ByVal hst As Hashtable, Optional ByVal viewPrefix As String = "")
        Dim sql As New StringBuilder(512)
        sql.Append("SELECT ")
        sql.Append("TABLE_NAME")
        sql.Append(" FROM INFORMATION_SCHEMA.VIEWS")
        sql.Append(" WHERE TABLE_SCHEMA NOT LIKE 'bcms%'")
        If viewPrefix <> String.Empty Then
            sql.Append(" AND ")
            sql.Append(ADOMod.SQLExpr("TABLE_NAME", " LIKE ", viewPrefix & "%", GetType(String)))
        End If

        Dim nColPosition As Integer
        Using cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand
            cmd.Connection = cnSQL
            cmd.CommandText = sql.ToString

            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                nColPosition = rdr.GetOrdinal("TABLE_NAME")
                While rdr.Read
                    Dim vwName As String = rdr.GetString(nColPosition)
                    If Not hst.Contains(vwName) Then
                        hst.Add(vwName, vwName)
                        lst.Add(vwName)
                    End If
                End While
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Timeouts are read from DAOSettings on first use and cached per instance, so later changes to
    ''' the settings are not seen by this object.
    ''' </summary>
    Private m_commandTimeout As Integer?
    Private m_commandTimeoutExtended As Integer?
    Private ReadOnly Property CommandTimeout() As Integer
        Get
            If Not m_commandTimeout.HasValue Then
                m_commandTimeout = DAOSettings.CommandTimeout
            End If
            Return m_commandTimeout.Value
        End Get
    End Property
    ''' <summary>
    ''' The longer timeout is used by the schema-loading queries, which issue many commands against
    ''' possibly large databases.
    ''' </summary>
    Private ReadOnly Property CommandTimeoutExtended() As Integer
        Get
            If Not m_commandTimeoutExtended.HasValue Then
                m_commandTimeoutExtended = DAOSettings.CommandTimeoutExtended
            End If
            Return m_commandTimeoutExtended.Value
        End Get
    End Property
End Class
