' Defines two work-order table schemas: named work-flow templates, and the rows that place custom
' fields into a template with a sort order. Both classes build their column list lazily through
' DBFields and resolve names with DBFieldItem and Fn. The template-fields table gets a cascading
' foreign key to the template table through WorkFlowTemplate.RelateToGUID. Its custom-field column
' instead carries a relationship object from WorkFlowCustomField.GUIDRelationship. A composite
' unique constraint allows each custom field only one row per template.
Option Strict On

Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.Security.Constants
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Meta.DBSchema.UIWizardDisplay
Imports Unique.Utilities.ClsExtensions.EnumExtensionProvider
Imports Unique.Utilities.Enum

Namespace Schema
    ''' <Doc>Keeps track of groups of default fields and data components for a work center. </Doc>
    Partial Public Class WorkFlowTemplate
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' A new MetaSchemaProperties is built on each call and tagged with the single action class
        ''' "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties()
            metaProperties.ActionClass.Add("WorkOrder")
            Return metaProperties
        End Function

        ''' <summary>
        ''' Pairs two literal names with the current names of Work_Center_Template and
        ''' Work_Center_Template_Description, so renaming either member changes its entry.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As New List(Of Utility.ChangeSchemaItem)()
            changes.Add(New Utility.ChangeSchemaItem("Work_Flow_Template_Name", Fields.Work_Center_Template.ToString(), #6/25/2010#))
            changes.Add(New Utility.ChangeSchemaItem("Work_Flow_Template_Description", Fields.Work_Center_Template_Description.ToString(), #6/25/2010#))
            Return changes
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Three columns: GUID with a new-GUID default, the template name up to 70 characters, and
        ''' a description declared with length 0. The collection is also stored in m_DbFields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Work_Center_Template.ToString(), True, GetType(String), 70, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The name of this work basket.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Work_Center_Template_Description.ToString(), False, GetType(String), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "A description of the work basket.", False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds and caches the collection, and later reads reuse it.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The template name is unique on its own, so two templates cannot share a
            ' Work_Center_Template value; GUID is unique separately.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Work_Center_Template, False)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
        End Sub

        ''' <summary>
        ''' Empty because this table points at nothing; WorkFlowTemplateFields points at it through
        ''' RelateToGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Returns the column's PermName, or TableName &amp; "." &amp; PermName when
        ''' IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then fieldName = TableName & "." & fieldName
                Return fieldName
            End Get
        End Property

        ''' <summary>
        ''' Joins the qualified column, operator and value with no spacing or quoting added.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of groups of default fields and data components for a work center."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Adds a foreign key from p_FieldToRelate in p_TableToRelate to this table's GUID column,
        ''' using a fresh instance only for TableName and the GUID PermName.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim template As New WorkFlowTemplate()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, template.TableName, p_FieldToRelate, template.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Keyed on GUID with only Work_Center_Template in its field list; unlike the custom-field
        ''' version, it sets no custom translated name.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim center As New WorkFlowTemplate()
            Return New DBField.SchemaRelationship(center, Fields.GUID.ToString(), New String() {Fields.Work_Center_Template.ToString()})
        End Function
        ''' <summary>
        ''' Template and Title have no column in GetFields.
        ''' </summary>
        Public Enum Fields
            Work_Center_Template
            Work_Center_Template_Description
            GUID
            Template
            Title
        End Enum
    End Class

    ''' <Doc>Keeps track of the fields within a work basket. </Doc>
    Partial Public Class WorkFlowTemplateFields
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Tags this table with the same single "WorkOrder" action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties()
            metaProperties.ActionClass.Add("WorkOrder")
            Return metaProperties
        End Function

        ''' <summary>
        ''' A single entry pairs a literal name with the current WorkFlowTemplateGUID name.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As New List(Of Utility.ChangeSchemaItem)()
            changes.Add(New Utility.ChangeSchemaItem("WorkBasketGUID", Fields.WorkFlowTemplateGUID.ToString(), #8/26/2009#))
            Return changes
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Four columns: GUID, the owning template's GUID, the placed custom field's GUID, and a
        ''' Short Sort_Order with no default. The collection is also stored in m_DbFields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowTemplateGUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The work template this field is in.", False, Nothing, False, Nothing, Nothing))
            ' This DBField is given WorkFlowCustomField.GUIDRelationship(Nothing), so building
            ' this collection constructs a WorkFlowCustomField. CreateForeignKeyConstraints adds
            ' no foreign key for this column.
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowCustomFieldGUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.None, WorkFlowCustomField.GUIDRelationship(Nothing), Nothing, DBField.SqlAggregateType.None, "The custom field that is in the work template.", False, Nothing, True, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Sort_Order.ToString(), False, GetType(Short), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The default order in which the fields load within a work template.", False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Cached on first read, so GUIDRelationship runs once per instance through this
                ' path.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The pair WorkFlowTemplateGUID plus WorkFlowCustomFieldGUID is unique, so a custom
            ' field may appear in many templates but only once in each; GUID gets its own unique
            ' constraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowTemplateGUID, False), Fn(Fields.WorkFlowCustomFieldGUID, False)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on both rules means that, under ADO.NET semantics, deleting or re-keying a
            ' template row carries through to its field rows.
            WorkFlowTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.WorkFlowTemplateGUID, False), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The non-unique index leads with the template GUID, then Sort_Order.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowTemplateGUID, False), Fn(Fields.Sort_Order, False)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Same PermName lookup with optional TableName prefix as the other schema classes.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then fieldName = TableName & "." & fieldName
                Return fieldName
            End Get
        End Property

        ''' <summary>
        ''' Concatenates the qualified column, Operator and Value exactly as given.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of the fields within a work basket."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Position, WorkFlowTemplateFieldDefGuid, WorkFlowCollectionGUID and ProcessOrder have no
        ''' column in GetFields.
        ''' </summary>
        Public Enum Fields
            WorkFlowTemplateGUID
            GUID
            WorkFlowCustomFieldGUID
            Sort_Order
            Position
            WorkFlowTemplateFieldDefGuid
            WorkFlowCollectionGUID
            ProcessOrder
        End Enum
    End Class
End Namespace
