' Defines the WorkFlows table: GUID, WorkFlowName, disabled flag, trouble flag and
' days-to-completion columns, with unique constraints on GUID and WorkFlowName.
' RelateToWorkFlowGUID and GUIDRelationship let other tables point at its GUID;
' WorkFlowTimeFrameAssoc uses the former with cascading rules. The column layout matches
' WorkFlowMain, except that the name column is WorkFlowName. Field definitions are built once via
' GetFields on the first read of DBFields and cached, and every name helper resolves through that
' cache.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Partial Public Class WorkFlows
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
        ''' Adds the fields in a fixed order. WorkFlowName has a size argument of 80, the two flags
        ''' default to False, and DaysToCompletion defaults to zero.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowName.ToString(), True, GetType(String), 80, DbFieldDefault.Empty, Nothing, Nothing, Nothing, _
                                          "Provides the Work Flow Name of the selected Work Flow."))
            m_DbFields.Add(New DBField(TableName, Fields.Disabled.ToString(), True, GetType(Boolean), , DBFieldDefault.False, , , , ""))
            m_DbFields.Add(New DBField(TableName, Fields.IsTroubleWorkFlow.ToString(), True, GetType(Boolean), , DBFieldDefault.False, Nothing, Nothing, , "Marks work flow for trouble order"))
            m_DbFields.Add(New DBField(TableName, Fields.DaysToCompletion.ToString(), True, GetType(Int32), , DBFieldDefault.Zero, Nothing, Nothing, , "Number of days to default due date"))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read calls GetFields; afterwards the cached collection is returned unchanged.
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
        ''' Requires dsNew to already contain this table. These constraints then reject duplicate
        ''' GUID or WorkFlowName values.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.WorkFlowName))
        End Sub

        ''' <summary>
        ''' Looks up by the enum member's name, so the member must match a name added in GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Returns PermName, or TableName &amp; "." &amp; PermName when IncludeTableInName is True.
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
        ''' No spaces or quoting are inserted, so Operator and Value must carry their own.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & value
        End Function

        ''' <summary>
        ''' Adds a foreign key from the caller's column to this table's GUID column, using a fresh
        ''' instance to reach TableName and Fn.
        ''' </summary>
        Friend Shared Sub RelateToWorkFlowGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim o As New WorkFlows()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_FieldToRelate, o.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Pairs GUID with WorkFlowName. A non-empty p_customFieldName replaces the translated
        ''' field name.
        ''' </summary>
        Public Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As Unique.Utilities.DBField.SchemaRelationship
            Dim o As New WorkFlows()
            Dim rel As DBField.SchemaRelationship = New DBField.SchemaRelationship(o, Fields.GUID.ToString(), _
                          Fields.WorkFlowName.ToString())
            ' Nothing compares equal to an empty string in VB, so omitting the argument leaves the
            ' relationship unchanged.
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
            WorkFlowName
            Disabled
            IsTroubleWorkFlow
            DaysToCompletion
        End Enum
    End Class
End Namespace
