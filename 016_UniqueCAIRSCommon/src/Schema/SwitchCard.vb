' Describes the SwitchCard table for the schema framework: four columns, two unique keys and a
' cascading link to a switch through SwitchGUID. DBFields builds the column list once and caches
' it. DBFieldItem, Fn and SQLJoin all read column names back out of that cache by Fields member.
' The DataSet given to the constraint methods must already hold a table named by TableName.
Option Explicit On
Option Strict On

Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class SwitchCard
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Returns a new object on each call, tagged with the Switch action class.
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
        ''' Replaces m_DbFields with a fresh collection and also returns it. Each column is keyed by
        ''' the text of its Fields member, which is the same key DBFieldItem looks up.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), 0, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Identifies the Switch.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.Name.ToString(), True, GetType(System.String), 50, DbFieldDefault.User, Nothing, Nothing, Nothing, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString(), False, GetType(System.String), 127, DbFieldDefault.User, Nothing, Nothing, Nothing, "", False, Nothing, False, Nothing, Nothing))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the list; later reads reuse the same instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property


        Private m_DbFields As DBFieldCollection


        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Create a Unique Constraint
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            ' Composite key: a Name may repeat across switches but may appear only once per
            ' SwitchGUID.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.Name)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Passes the stored column name from Fn rather than the enum text, with Rule.Cascade
            ' as both the delete rule and the update rule.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub
        ''' <summary>
        ''' GetFields adds only GUID, SwitchGUID, Name and Description, so Card_Number and
        ''' Switch_GUID have no column in the collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Gives the column's PermName, prefixed with TableName and a dot when IncludeTableInName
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

        ''' <summary>
        ''' Joins the pieces exactly as passed, with no spaces or quoting added: (Fields.Name, " =
        ''' ", "'A1'") gives the qualified Name column, then " = ", then 'A1'.
        ''' </summary>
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
                Return ""
            End Get
        End Property


        Public Enum Fields
            GUID
            SwitchGUID
            Name
            Description
            Card_Number
            Switch_GUID
        End Enum
    End Class
End Namespace
