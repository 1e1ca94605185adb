' Describes a database table that holds a snapshot of the last generated 911 CSV list: an ID
' column, a link to the parent 911 record, a directory line ID, a function code and twenty CSV
' text columns. The Fields enum names each column, and DBFields lazily builds the column metadata
' from that enum. Fn and DBFieldItem turn an enum value into its stored column name through that
' metadata. The three Create methods use Fn to find columns in a DataSet and add a unique key, a
' cascading link to the parent 911 table, and a non-unique index.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.API
Imports Unique.Logging
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Meta.DBAction
Imports Unique.Meta.DBStatement
Imports Unique.Interface.Common
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.Utilities.clsDT

Namespace Schema

    Public Class Interface911CSVLastGenerated
        Implements IClsDatabaseSchema, IClsDataDefinition
        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and registers "SwitchSyncProject" as its
        ''' only action class, so callers never share one mutable instance.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim X As New DBSchema.MetaSchemaProperties
            X.ActionClass.Add("SwitchSyncProject")
            Return X
        End Function

        ''' <summary>
        ''' Exposes TblName under the interface name TableOrViewName, and every DBField and DataSet
        ''' lookup in this class goes through it.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Cache for the column metadata; it stays Nothing until DBFields first reads it.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Private Function GetFields() As DBFieldCollection
            ' Assigns the field directly as well as returning it, so calling this method again
            ' replaces any collection that callers already hold.
            m_DbFields = New DBFieldCollection()
            With m_DbFields
                ' Each column name is the enum member's ToString, so renaming an enum member
                ' renames the stored column. GUID is the only column here with no descriptive
                ' text.
                .Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid)))
                .Add(New DBField(TableName, Fields.Interface911GUID.ToString(), True, GetType(Guid), , DbFieldDefault.EmptyString, , , , "Template911 GUID"))
                .Add(New DBField(TableName, Fields.DirectoryLineGUID.ToString(), True, GetType(Guid), , DbFieldDefault.EmptyString, , , , "Provides unique identifier for directory numbers in case there are multiple listings."))
                ' Function_Code is the only column that passes a fifth argument, the value 1. The
                ' CSV columns leave it empty.
                .Add(New DBField(TableName, Fields.Function_Code.ToString(), False, GetType(String), 1, DbFieldDefault.EmptyString, , , , "Provides NENA2 Function_Code field"))
                .Add(New DBField(TableName, Fields.CSV_01.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 01"))
                .Add(New DBField(TableName, Fields.CSV_02.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 02"))
                .Add(New DBField(TableName, Fields.CSV_03.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 03"))
                .Add(New DBField(TableName, Fields.CSV_04.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 04"))
                .Add(New DBField(TableName, Fields.CSV_05.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 05"))
                .Add(New DBField(TableName, Fields.CSV_06.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 06"))
                .Add(New DBField(TableName, Fields.CSV_07.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 07"))
                .Add(New DBField(TableName, Fields.CSV_08.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 08"))
                .Add(New DBField(TableName, Fields.CSV_09.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 09"))
                .Add(New DBField(TableName, Fields.CSV_10.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 10"))
                .Add(New DBField(TableName, Fields.CSV_11.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 11"))
                .Add(New DBField(TableName, Fields.CSV_12.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 12"))
                .Add(New DBField(TableName, Fields.CSV_13.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 13"))
                .Add(New DBField(TableName, Fields.CSV_14.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 14"))
                .Add(New DBField(TableName, Fields.CSV_15.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 15"))
                .Add(New DBField(TableName, Fields.CSV_16.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 16"))
                .Add(New DBField(TableName, Fields.CSV_17.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 17"))
                .Add(New DBField(TableName, Fields.CSV_18.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 18"))
                .Add(New DBField(TableName, Fields.CSV_19.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 19"))
                .Add(New DBField(TableName, Fields.CSV_20.ToString(), False, GetType(String), , DbFieldDefault.EmptyString, , , , "CSV Field 20"))
            End With
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds the collection on first access only. Later reads return the same
                ' instance, which Fn and DBFieldItem rely on for every lookup.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Build table. Sets primary keys and relationships after tables are created.
        ''' </summary>
        ''' <param name="dsNew"></param>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Passes False to Fn because DataSet.Tables(...) columns are looked up by bare name,
            ' not table-qualified name.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                New String() {Fn(Interface911CSVLastGenerated.Fields.GUID, False)})
        End Sub
        ''' <summary>
        ''' Foreign key and master-detail relationships, only after table and tableconstraints are created.
        ''' </summary>
        ''' <param name="dsNew"></param>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links Interface911GUID to the parent 911 record and passes Rule.Cascade for both
            ' rule arguments, so changes to the parent flow down to these snapshot rows.
            Interface911.RelateTo911MainGuid(dsNew, TableName, Fn(Interface911CSVLastGenerated.Fields.Interface911GUID, False), Rule.Cascade, Rule.Cascade)
        End Sub
        ''' <summary>
        ''' Create indexes on non-primary key tables or not generated on FKEY
        ''' </summary>
        ''' <param name="dsNew"></param>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' DirectoryLineGUID is indexed without uniqueness, so several snapshot rows may point
            ' to the same directory line.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName),
                New String() {Fn(Interface911CSVLastGenerated.Fields.DirectoryLineGUID, False)})
        End Sub


        ''' <summary>
        ''' Unknown is the only member with no matching DBField in GetFields. Every other member's
        ''' name must match a column added there for DBFieldItem to find it.
        ''' </summary>
        Enum Fields
            [Unknown]
            [GUID]
            Interface911GUID
            DirectoryLineGUID
            'NENA2 Data Element
            Function_Code
            CSV_01
            CSV_02
            CSV_03
            CSV_04
            CSV_05
            CSV_06
            CSV_07
            CSV_08
            CSV_09
            CSV_10
            CSV_11
            CSV_12
            CSV_13
            CSV_14
            CSV_15
            CSV_16
            CSV_17
            CSV_18
            CSV_19
            CSV_20
        End Enum
        ''' <summary>
        ''' Field definitions by ordinal
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks the field up by the enum's name, the same key that GetFields used when it
                ' added it.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                '======================================================
                'Looks up permanent field name in this schema
                '======================================================
                Dim X As String = Me(WhichField).PermName
                ' For example, with IncludeTableInName set to True, Function_Code becomes
                ' "<table>.<PermName>", which is the qualified form that SQLJoin uses.
                If IncludeTableInName Then X = Me.TableName & "." & X
                Return X
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The result is the table-qualified field name, then Operator, then Value exactly as
            ' passed. No quoting is added, so Value must already be a valid SQL expression. For
            ' example, GUID with "=" and Value "X.ID" gives "<table>.<GUID name>=X.ID".
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Fixed text describing the table, returned unchanged on every read.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Snapshot of the last generated 911 CSV format list."
            End Get
        End Property

        ''' <summary>
        ''' Always True, since no condition is checked.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class
End Namespace
