' Describes the schema of a table that links work flow templates to data components, each with a
' sort order. The field collection is built on first use and cached in m_DbFields. Fn turns an
' enum member into that collection's stored field name, and the constraint methods, the foreign
' key method and SQLJoin all build on it. GetChanges maps earlier column names to the current
' fields, and the constraint methods expect dsNew to already hold a table named TableName.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.WorkOrders
Imports Unique.CAIRS.Common.Schema.Utility

Namespace Schema
Public Class WorkFlowTemplateDataComponents
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    Public Enum Fields
        GUID
        WorkFlowTemplateGUID
        Data_Component
        Sort_Order
    End Enum

    Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim m_SchemaProps As New Meta.DBSchema.MetaSchemaProperties

        m_SchemaProps.ActionClass.Add("WorkOrder")

        Return m_SchemaProps
    End Function

    Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changes As New List(Of Utility.ChangeSchemaItem)

        ' Pairs the earlier column name WorkBasketGUID with the current WorkFlowTemplateGUID
        ' field, and the next entry pairs Component_Type with Data_Component.
        changes.Add(New ChangeSchemaItem("WorkBasketGUID", Fields.WorkFlowTemplateGUID.ToString(), New DateTime(2009, 8, 26)))
        changes.Add(New ChangeSchemaItem("Component_Type", Fields.Data_Component.ToString(), New DateTime(2009, 8, 26)))

        Return changes
    End Function

    Const TblName As String = "WorkOrdersWorkFlowTemplateDataComponents"
    ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        ' Assigns the cache field as well as returning the collection, so any further call
        ' replaces the cached collection with a fresh one.
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowTemplateGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.ProgrammaticOnly, p_fieldDescription:="The work basket the this field is in."))
        ' The component is stored as a Byte, so only values from 0 to 255 can be held, and its
        ' dropdown is driven by the componentType enum.
        m_DbFields.Add(New DBField(TableName, Fields.Data_Component.ToString, True, GetType(System.Byte), p_fieldDefaultValue:=DbFieldDefault.ProgrammaticOnly, p_fieldDescription:="The component that is being included in the work basket.", p_dropdownClass:=DropDownDataComponent()))
        m_DbFields.Add(New DBField(TableName, Fields.Sort_Order.ToString, False, GetType(Short), p_fieldDefaultValue:=DbFieldDefault.ProgrammaticOnly, p_fieldDescription:="The default order in which the components load within a work template."))

        Return m_DbFields
    End Function

    Friend Shared Function DropDownDataComponent() As DBField.DropdownManagerClass
        ' A new dropdown manager is built on every call rather than being cached.
        Dim dropdown As New DBField.DropdownManagerClass(GetType(woDataComponents.componentType))
        Return dropdown
    End Function

    Private m_DbFields As DBFieldCollection = Nothing
    ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the collection on first access, and every later call reuses the same
            ' instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' The paired key lets a template include each data component at most once, while the next
        ' constraint keeps row GUIDs unique on their own.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.WorkFlowTemplateGUID), Fn(Fields.Data_Component)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

    End Sub

    Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes Cascade for both rules when relating rows to their work flow template's GUID.
        Call WorkFlowTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.WorkFlowTemplateGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' This is the class's default property, so an indexer such as schema(Fields.GUID) looks up the
    ''' DBField keyed by the enum member's text.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Field name accessor
    ''' </summary>
    ''' <param name="WhichField">Which field to access</param>
    ''' <param name="IncludeTableInName">Include table name function</param>
    ''' <returns>String</returns>
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Uses the field's PermName rather than the enum text, so a renamed column still
            ' resolves correctly.
            Dim strName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then strName = TableName & "." & strName
            Return strName
        End Get
    End Property
    Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Concatenates with no spaces or quoting: if PermName is GUID, SQLJoin(Fields.GUID, "=",
        ' "@id") gives "WorkOrdersWorkFlowTemplateDataComponents.GUID=@id".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ReadOnly Property Description() As String
        Get
            Return "Enter table description"
        End Get
    End Property

    ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
