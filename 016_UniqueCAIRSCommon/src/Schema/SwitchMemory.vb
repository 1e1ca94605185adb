' Describes the SwitchMemory table, which keeps data strings for each switch under a category,
' with a date and time at which to forget them. GetFields builds one DBField per Fields member,
' DBFields caches the set in m_DbFields, and Fn, DBFieldItem and SQLJoin turn enum members into
' column names. The schema methods then add two things to a DataSet that already holds the table:
' a cascading relation to Switch, and a unique constraint across switch, category and data.
Imports System.Data.SqlTypes
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
    Partial Public Class SwitchMemory
        Implements IClsDatabaseSchema
        ' Data Definition
        Implements Unique.Utilities.IClsDataDefinition
        ''' <summary>
        ''' Unlike SwitchConnection, only the action class is set here and no primary display field
        ''' is named.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim Meta As New MetaSchemaProperties
            With Meta
                .ActionClass.Add("Switch")
            End With
            Return Meta
        End Function
        ''' <summary>
        ''' There is no GUID member for the row itself, so rows are told apart only by the
        ''' SwitchGUID, Category and Data combination that CreateTableConstraints makes unique.
        ''' </summary>
        Public Enum Fields
            SwitchGUID
            Data
            Category
            OrderGUID
            DateToForget
        End Enum

        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Public Shared ReadOnly Property TblName() As String
            Get
                Return "SwitchMemory"
            End Get
        End Property

        ''' <summary>
        ''' Follows the same pattern as SwitchConnection: it sets m_DbFields itself and returns it.
        ''' Data and Category are capped at 120, and OrderGUID is the only field passed False as the
        ''' flag.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            With m_DbFields
                .Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), Nothing, DbFieldDefault.ValueNotSet, Switch.GUIDRelationship(Nothing)))
                .Add(New DBField(TableName, Fields.Data.ToString, True, GetType(String), 120, p_fieldDescription:="Contains the Data for the Switch Memory."))
                .Add(New DBField(TableName, Fields.Category.ToString, True, GetType(String), 120, p_fieldDescription:="Provides the Category of information in the Switch Memory."))
                .Add(New DBField(TableName, Fields.OrderGUID.ToString, False, GetType(System.Guid), Nothing, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Identifies the currently selected Order for the Switch Memory."))
                .Add(New DBField(TableName, Fields.DateToForget.ToString, True, GetType(DateTime), 0, DbFieldDefault.ValueNotSet, Nothing, p_fieldDescription:="Provides the Date And Time reference to forget items in the Switch Memory."))
            End With
            Return m_DbFields
        End Function

        Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As SwitchMemory.Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' The collection is built once per instance on first access, and later reads reuse the
        ''' cached collection.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' For example, Fn(Fields.Category, True) gives "SwitchMemory." followed by Category's
        ''' PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchMemory.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then FieldName = TableName & "." & FieldName
                Return FieldName
            End Get
        End Property
        ''' <summary>
        ''' The result compares with Operator. For example, Data with "=" and Value "x" gives
        ''' "SwitchMemory.Data=x", with Value inserted as given.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As SwitchMemory.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Rows follow their Switch: both rule arguments are Cascade, so updating or deleting the
        ''' Switch row carries through to its memory rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(SwitchMemory.Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' A switch may hold the same Data under different categories but not twice in one. For
            ' example, (S, "A", "x") and (S, "B", "x") can both exist, but a second (S, "A", "x")
            ' breaks the constraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SwitchMemory.Fields.SwitchGUID), Fn(SwitchMemory.Fields.Category), Fn(SwitchMemory.Fields.Data)})
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Switch Memory and the provides the Data for the Switch Memory.  Provides the Category ofinformation and the Date and Time Reference to forget items in the Switch Memory. Also Identifies the current Request currnetly executing in the Switch Memory."
            End Get
        End Property

    End Class

End Namespace
