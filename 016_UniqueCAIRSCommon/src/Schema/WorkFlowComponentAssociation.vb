' Describes the table that links a data component to one work center placed in a work flow,
' marking whether that component is required and where it sorts. The column list is built lazily
' on first use of DBFields and cached per instance. Fn resolves column names through that cached
' list, so any Fn, SQLJoin, constraint or index call builds the list first. Constraint and index
' setup reads the table by name from the DataSet passed in and expects it under TblName. Rows are
' children of a work flow work center association, and the foreign key asks for deletes and
' updates to cascade from that parent.
Imports Unique.Utilities


Namespace Schema
Public Class WorkFlowComponentAssociation
    Implements IClsDatabaseSchema
    Implements IClsDataDefinitionChild
    Implements IClsChangedSchema


    Public Const TblName As String = "WorkFlowComponentAssociation"
    Enum Fields
        GUID
        WorkFlowWorkCenterAssocGUID  'Determines the relation between the data element and the component that office relates to. 
        Data_Component 'Related data component that has been associated with the current work center in this work flow.
        Required 'Determines whether or not the data component is required.  If required, at least one configured item must be attached to the component in a work order before closing the work center.
        Position        'Order the data is sorted in.
    End Enum

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim MetaProp As New Unique.Meta.DBSchema.MetaSchemaProperties
        MetaProp.ActionClass.Add("WorkOrder")
        Return MetaProp
    End Function

    ''' <summary>
    ''' Returns a new list on each call, pairing each of seven names with one shared fixed date, so
    ''' each caller gets its own list.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

        Dim OutList As New List(Of Utility.ChangeSchemaItem)

        OutList.Add(New Utility.ChangeSchemaItem("Field_Name", New DateTime(2009, 8, 26)))
        OutList.Add(New Utility.ChangeSchemaItem("Table_Name", New DateTime(2009, 8, 26)))
        OutList.Add(New Utility.ChangeSchemaItem("IsOptional", New DateTime(2009, 8, 26)))
        OutList.Add(New Utility.ChangeSchemaItem("IsComponent", New DateTime(2009, 8, 26)))
        OutList.Add(New Utility.ChangeSchemaItem("IsDataGroup", New DateTime(2009, 8, 26)))
        OutList.Add(New Utility.ChangeSchemaItem("IsInGroup", New DateTime(2009, 8, 26)))
        OutList.Add(New Utility.ChangeSchemaItem("DisplayName", New DateTime(2009, 8, 26)))

        Return OutList

    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    'Implement fields collection property
    ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields

        Get
            ' Builds the columns once per instance; later calls reuse the cached collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Private m_DbFields As DBFieldCollection

    Private Function GetFields() As Unique.Utilities.DBFieldCollection

        ' GetFields assigns the field directly as well as returning it, so the getter's own
        ' assignment stores the same collection.
        m_DbFields = New Unique.Utilities.DBFieldCollection

        ' The order of the Add calls sets the column order. Names come from the enum members, so
        ' DBFieldItem lookups by enum name find them.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.AutoIncrement))
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowWorkCenterAssocGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None, , , , "Relates to an instance of a work center that has been added to a work flow."))
        m_DbFields.Add(New DBField(TableName, Fields.Data_Component.ToString, True, GetType(System.Byte), , , , , , "Related data component that has been associated with the current work center in this work flow.", , WorkFlowTemplateDataComponents.DropDownDataComponent))
        m_DbFields.Add(New DBField(TableName, Fields.Required.ToString, True, GetType(System.Boolean), , , , , , "Determines whether or not the data component is required.  If required, at least one configured item must be attached to the component in a work order before closing the work center."))
        m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, True, GetType(System.Int32), , , , , , "Order the data is sorted in."))

        Return m_DbFields

    End Function

    'Define the relationships. Relationships are created when the database is being configured.
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Cascade is requested on both delete and update, so removing or re-keying a work center
        ' association is meant to carry over to its component rows here.
        WorkFlowWorkCenterAssociation.RelateToGUID(dsNew, TableName, Fn(Fields.WorkFlowWorkCenterAssocGUID), Rule.Cascade, Rule.Cascade)

    End Sub


    'Define the indexes. 
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        ' The composite index leads with the parent GUID and then Position, which matches a lookup
        ' of one association's components in sort order.
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowWorkCenterAssocGUID), Fn(Fields.Position)})

    End Sub
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

        ' A component can be attached only once per association. Two rows with the same
        ' association GUID and Data_Component 3 break this constraint, while the same component
        ' under another association is allowed.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowWorkCenterAssocGUID), Fn(Fields.Data_Component)})

    End Sub
    ''' <summary>
    ''' Returns the dbfield associated with the given enumeration.
    ''' </summary>
    ''' <param name="WhichField">Enum member whose dbfield will be returned</param>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks up the field by the enum member's name, which matches the names given in
            ' GetFields. Reading this builds the field list if it does not exist yet.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Goes through the default property, so the name comes from the DBField's PermName
            ' rather than the enum text, and the first call builds the field list.
            Dim strRet As String = Me(WhichField).PermName
            If IncludeTableInName = True Then
                strRet = TableName & "." & strRet
            End If
            Return strRet
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Concatenates the qualified column, the operator and the value with no spacing or quoting
        ' added. Value must already be valid SQL text, such as a quoted literal or another
        ' qualified column.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Provides an Association between Work Flow and Work Center. Relates Work Flow to Time Frame, Field Name, and Table Name. Establishes required Administration for Work Flow Fields and the identity of any Component."
        End Get
    End Property

    Public ReadOnly Property FnParentGuid As String Implements IClsDataDefinitionChild.FnParentGuid
        Get
            ' The parent key is the work center association column, which places rows of this
            ' table under that association.
            Return Fn(Fields.WorkFlowWorkCenterAssocGUID)
        End Get
    End Property
End Class
End Namespace
