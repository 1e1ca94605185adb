' Describes the table that records each data-sync import: six columns with their types, required
' flags and descriptions, a unique constraint on GUID, and a cascading foreign key from SwitchGUID
' through Switch.RelateToGroupGUID. The column collection is built on the first read of DBFields
' and then reused. DBFieldItem, Fn and SQLJoin all find a column through that collection by the
' text of its Fields enum member, so the enum names and the names used in GetFields must stay in
' step. The constraint methods expect a DataSet that already holds a table named TableName.
Imports Unique.CAIRS.Common.DTO
Imports Unique.CAIRS.Common.Cairs_APIBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.DTO.Table
Imports Newtonsoft.Json

Namespace Schema
    Partial Public Class SwitchSyncImportLog
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Tags the table with the "SwitchSyncProject" action class; each call builds and returns a
        ''' new metadata object.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mpMetaProperties As New Meta.DBSchema.MetaSchemaProperties
            mpMetaProperties.ActionClass.Add("SwitchSyncProject")

            Return mpMetaProperties
        End Function

#Region "Table Schema"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DBFields = New DBFieldCollection

            ' Each column is keyed by its enum member's text, so Fields.Date_Time becomes
            ' "Date_Time". DBFieldItem later looks columns up by that same text.
            m_DBFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, p_dataType:=GetType(Guid)))
            m_DBFields.Add(New DBField(Me.TableName, Fields.SwitchGUID.ToString, required:=True, p_dataType:=GetType(Guid), p_fieldDescription:="Since this table can hold data for multiple switches, this field will be used to track specifically which switch this row of data pertains to"))
            Dim fSyncType = New DBField(Me.TableName, Fields.SyncType.ToString, required:=True, p_dataType:=GetType(Byte), p_fieldDescription:="The Sync Type enum value based off of the Switch Type is recorded here")
            ' SyncType is stored as a Byte, and the dropdown manager ties those stored numbers to
            ' the DataSync.EWSDSyncType enum.
            fSyncType.DropdownManager = New DBField.DropdownManagerClass(GetType(DataSync.EWSDSyncType))
            m_DBFields.Add(fSyncType)
            m_DBFields.Add(New DBField(Me.TableName, Fields.Date_Time.ToString, required:=True, p_dataType:=GetType(Date), p_fieldDescription:="Thie field hold the Date and time of import"))
            m_DBFields.Add(New DBField(Me.TableName, Fields.User_Name.ToString, required:=True, p_dataType:=GetType(String), p_fieldDescription:="Provides the Name of the current user."))
            ' DataImported is the only column here that is not required, so an import row may
            ' leave it empty.
            m_DBFields.Add(New DBField(Me.TableName, Fields.DataImported.ToString, required:=False, p_dataType:=GetType(String), p_fieldDescription:="This field holds all the data that was imported in this Sync"))

            Return m_DBFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built only on the first access; later reads return the cached
                ' instance rather than a rebuilt one.
                If m_DBFields Is Nothing Then
                    m_DBFields = GetFields()
                End If
                Return m_DBFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Uses the bare column name because the constraint sits on a single DataTable; dsNew
            ' must already contain this table, or Tables(TableName) finds nothing.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rule arguments are Cascade, so changes to the related switch row carry through
            ' to its import log rows rather than being blocked.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID, False), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

#End Region

#Region " Fields "
        ''' <summary>
        ''' The numbers are explicit, but lookups use the member names via ToString, so renaming a
        ''' member renames the column key.
        ''' </summary>
        Public Enum Fields
            GUID = 1
            SwitchGUID = 2
            SyncType = 3
            Date_Time = 4
            User_Name = 5
            DataImported = 6
        End Enum


        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get   'Provides access to database definition object
                ' Looks the column up by name, not by the enum's numeric value.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get   'Provides access to the field name (or alias)
                Dim strFieldName As String
                strFieldName = DBFieldItem(WhichField).PermName
                ' For example, Fn(Fields.SwitchGUID, True) returns TableName, then ".", then that
                ' column's PermName; with False it returns only the PermName.
                If IncludeTableInName Then
                    strFieldName = TableName & "." & strFieldName
                End If
                Return strFieldName
            End Get
        End Property

        ''' <summary>
        ''' The three parts are joined with no spaces added and Value is appended exactly as given,
        ''' so any spacing or quoting must already be in Operator and Value.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            'Provides an easy way to build criteria in SQL statements
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

#Region "Object Descriptions"
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "This table holds the records and time of all data that was imported with the Data Syncs"
            End Get
        End Property
#End Region


    End Class
End Namespace
