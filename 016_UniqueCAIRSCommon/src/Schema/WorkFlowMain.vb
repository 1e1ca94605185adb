' Defines the work-flow main table: GUID, name, disabled flag, trouble flag and days-to-completion
' columns, with unique constraints on GUID and name. It also provides shared helpers through which
' other tables reference its GUID. The column layout matches WorkFlows, except that the name
' column is WorkFlow_Name. The field definitions are built once through GetFields on the first
' read of DBFields and then cached, and Fn, DBFieldItem and SQLJoin all resolve names through that
' cache. It declares no foreign keys or indexes of its own.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Partial Public Class WorkFlowMain
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Tags the table with the single action class WorkOrder.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim o As New MetaSchemaProperties()
            o.ActionClass.Add("WorkOrder")
            Return o

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Builds the fields in a fixed order. The name column gets a size argument of 80, both
        ''' flags default to False, and DaysToCompletion defaults to zero.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlow_Name.ToString(), True, GetType(String), 80, DbFieldDefault.Empty, Nothing, Nothing, Nothing, _
                                          "Provides the Work Flow Name of the selected Work Flow."))
            m_DbFields.Add(New DBField(TableName, Fields.Disabled.ToString(), True, GetType(Boolean), , DBFieldDefault.False, , , , ""))
            m_DbFields.Add(New DBField(TableName, Fields.IsTroubleWorkFlow.ToString(), True, GetType(Boolean), , DBFieldDefault.False, Nothing, Nothing, , "Marks work flow for trouble order"))
            m_DbFields.Add(New DBField(TableName, Fields.DaysToCompletion.ToString(), True, GetType(Int32), , DBFieldDefault.Zero, Nothing, Nothing, , "Number of days to default due date"))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read calls GetFields; afterwards the same cached collection is returned.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If (m_DbFields Is Nothing) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Requires dsNew to already hold this table. Once these constraints exist, duplicate GUID
        ''' or WorkFlow_Name values are rejected.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.WorkFlow_Name))
        End Sub

        ''' <summary>
        ''' Looks up the field by the enum member's name, so the member must match a name added in
        ''' GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Gives the field's PermName, prefixed with TableName and a dot when IncludeTableInName is
        ''' True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = Me.DBFieldItem(WhichField).PermName
                If (IncludeTableInName) Then
                    strName = Me.TableName & "." & strName
                End If
                Return strName
            End Get
        End Property

        ''' <summary>
        ''' Joins the qualified column, operator and value exactly as given, so spaces and quoting
        ''' must come from the caller.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & value
        End Function

        ''' <summary>
        ''' Creates a foreign key from the caller's column to this table's GUID column, using a
        ''' fresh instance to reach TableName and Fn.
        ''' </summary>
        Friend Shared Sub RelateToWorkFlowGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim o As New WorkFlowMain()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_FieldToRelate, o.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Builds the GUID-to-WorkFlow_Name relationship. A non-empty p_customFieldName overrides
        ''' the relationship's translated field name.
        ''' </summary>
        Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As Unique.Utilities.DBField.SchemaRelationship
            Dim o As New WorkFlowMain()
            Dim rel As DBField.SchemaRelationship = New DBField.SchemaRelationship(o, Fields.GUID.ToString(), _
                          Fields.WorkFlow_Name.ToString())

            ' VB string comparison treats Nothing like an empty string, so the default argument
            ' leaves CustomTranslatedFieldName unset.
            If (p_customFieldName <> String.Empty) Then
                rel.CustomTranslatedFieldName = p_customFieldName
            End If

            Return rel
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides Indentifcation information for the Work Flow Main and identifies Action Type and Assignment Type."
            End Get
        End Property

        Public Enum Fields
            GUID
            WorkFlow_Name
            Disabled
            IsTroubleWorkFlow
            DaysToCompletion
        End Enum
    End Class
End Namespace
