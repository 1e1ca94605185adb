' Describes one table for the schema framework: its metadata, its three columns, and a non-unique
' index over two of them. DBFields builds the column list once through GetFields and caches it in
' m_DbFields, and the default DBFieldItem property looks columns up in that cache by Fields enum
' name. Fn turns a Fields member into its column name, optionally prefixed with the table name,
' and CreateIndexes uses it to name the index columns. Both constraint methods are empty, so the
' index is the only thing added to the DataSet.
Option Explicit On
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Namespace Schema
Partial Public Class GlobalSearchDeltaImportLog
    Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Schema Items"
#End Region
#Region "Properties"
    ''' <summary>
    ''' Builds a new metadata object on every call, flags the table as a system table and adds
    ''' "Users" to its ActionClass list.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retVal As New Meta.DBSchema.MetaSchemaProperties
        retVal.IsSystemTable = True
        retVal.ActionClass.Add("Users")
        Return retVal
    End Function
    Public ReadOnly Property [TableName]() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return GlobalSearchDeltaImportLog.TblName
        End Get
    End Property
    ''' <summary>
    ''' Overwrites m_DbFields and returns that same collection, so a call from anywhere but DBFields
    ''' would replace the cached list. Column names come from the Fields enum's ToString, which is
    ''' what lets DBFieldItem and Fn find them again. Only Log_Date gets the GetDate default.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(Me.TableName, GlobalSearchDeltaImportLog.Fields.RecordGUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.NoAuto))
        m_DbFields.Add(New DBField(Me.TableName, GlobalSearchDeltaImportLog.Fields.Log_Date.ToString, True, GetType(System.DateTime), 0, Unique.Utilities.DbFieldDefault.GetDate))
        m_DbFields.Add(New DBField(Me.TableName, GlobalSearchDeltaImportLog.Fields.Is_Deleted_Record.ToString, True, GetType(System.Boolean), 0, Unique.Utilities.DbFieldDefault.NoAuto))
        Return m_DbFields
    End Function
    ''' <summary>The collection of database fields that define the structure of this table.</summary>
    Public ReadOnly Property [DBFields]() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Expects dsNew to already hold a table named TableName. The index lists Log_Date first,
        ' then Is_Deleted_Record.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(GlobalSearchDeltaImportLog.Fields.Log_Date), Fn(GlobalSearchDeltaImportLog.Fields.Is_Deleted_Record)})
    End Sub
    Default ReadOnly Property [DBFieldItem](ByVal WhichField As GlobalSearchDeltaImportLog.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    ' Code to get fielsd by column name / positoon names
    ''' <summary>Get's the exact field name as stored in the database table.<para>Ex: ObjectName</para></summary>
    ''' <param name="WhichField">Specifies the field you want the name for.</param>
    ''' <param name="IncludeTableInName">Set to TRUE to return the table name in addition to the field.<para>Ex: Object.ObjectName</para></param>
    Public ReadOnly Property Fn(ByVal WhichField As GlobalSearchDeltaImportLog.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Uses the enum member's name directly, so Fn(Fields.Log_Date, True) yields TblName &
            ' ".Log_Date" without loading DBFields.
            Dim RetVal As String = WhichField.ToString
            If IncludeTableInName Then
                RetVal = TableName & "." & RetVal
            End If
            Return RetVal
        End Get
    End Property

    Public ReadOnly Property [Description]() As String
        Get
            Return "GlobalSearchDeltaImportLog table keeps track of incremental changes to the system since the last time the Solr search index was performed."
        End Get
    End Property

    Public ReadOnly Property [VisibleToUser]() As Boolean
        Get
            Return True
        End Get
    End Property


#End Region
End Class
End Namespace
