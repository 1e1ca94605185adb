' Describes the table that holds the binary code body of a switch script, keyed by the script's
' GUID in SwitchScriptMain. The ScriptGUID column carries the relationship built by
' SwitchScriptMain.GUIDRelationship, a unique constraint, and a foreign key to SwitchScriptMain
' with cascade rules. Column names come from the lazily built DBFields collection through
' DBFieldItem and Fn.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Schema.SwitchScriptMain
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    ' Date: 07/18/2010
    ' Comment: Added Code Schema to separate the code from the rest of the fields in the SwitchScriptTable
    Partial Public Class SwitchScriptCode
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Returns a new object on each call, tagged with the Switch action class like the other
        ''' switch schemas.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchemaProps As New MetaSchemaProperties

            ' CAIRS Action Class
            '===================
            SchemaProps.ActionClass.Add("Switch")

            Return SchemaProps
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Two columns. ScriptGUID takes its relationship from SwitchScriptMain, which shows the
        ''' GUID through Script_Name. CodeBody is typed as SqlBinary with size 0.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.ScriptGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.User, SwitchScriptMain.GUIDRelationship(), Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.CodeBody.ToString(), True, GetType(SqlTypes.SqlBinary), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Identifies the Code Body for the Switch Script Code.", False, Nothing, False, Nothing, Nothing))

            Return m_DbFields
        End Function


        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


            ' The child is this table's ScriptGUID column and the parent is SwitchScriptMain's
            ' GUID column. Both rules are Cascade instead of RelateToScriptGUID's Rule.None
            ' defaults.
            SwitchScriptMain.RelateToScriptGUID(dsNew, TableName, Fn(Fields.ScriptGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' The unique key is ScriptGUID alone, so each script has at most one code row.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ScriptGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the column's PermName, prefixed with TableName and a dot when IncludeTableInName
        ''' is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    FieldName = TableName & "." & FieldName
                End If

                Return FieldName
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Code Body."
            End Get
        End Property


        Private m_DbFields As DBFieldCollection

        Public Enum Fields
            ScriptGUID
            CodeBody
        End Enum
    End Class


End Namespace
