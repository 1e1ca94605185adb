' Defines the schema for a table of list values for a switch feature code field: each row ties a
' Value, with an optional display value, sort order and help text, to one code field through
' CodeFieldGUID. DBFields builds the field collection on first use through GetFields and caches
' it. DBFieldItem looks fields up by enum name, and Fn returns that field's PermName, so every
' name Fn produces depends on that collection. The constraint methods make CodeFieldGUID plus
' Value unique and link CodeFieldGUID to the code field table with cascading rules.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema


Namespace Schema
Partial Public Class SwitchFeatureCodeCustomFieldList
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ThisTable As New MetaSchemaProperties

        ThisTable.ActionClass.Add("Switch")

        ' Fn resolves through DBFields, so this call builds the field collection if it does not
        ' exist yet.
        ThisTable.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Display_Value))

        Return ThisTable
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Only five of the Fields members get a DBField here; the other enum members have no entry in
    ''' the collection.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' The field is assigned here as well as returned, so the DBFields getter stores this same
        ' instance.
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.CodeFieldGUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Value.ToString, True, GetType(String), 30, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Value for the Code Field.", True))
        m_DbFields.Add(New DBField(TableName, Fields.Display_Value.ToString, False, p_maxLength:=255, p_fieldDescription:="If a value has a related Display Value, then the display value will be shown instead of the value in standard set features."))
        m_DbFields.Add(New DBField(TableName, Fields.Preferred_Sort_Order.ToString, False, GetType(Integer), p_fieldDescription:="An optional numeric value indicating the preferred order that this value will appear relative to other values in the related dropdown list."))
        m_DbFields.Add(New DBField(TableName, Fields.Help.ToString, False, p_fieldDescription:="Provides Help Information."))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built once per instance: later reads return the cached collection without calling
            ' GetFields again.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' A given Value may appear only once under each code field, but the same Value can appear
        ' under different code fields.
        dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.CodeFieldGUID), Fn(Fields.Value))
    End Sub

    'Add to CreateRelationships sub to create foreign key for each field that references another table.
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' With cascade on delete and update, removing a code field removes its list rows, and
        ' changing its GUID carries over to them.
        SwitchFeatureCodeCustomField.RelateToCodeFieldGUID(dsNew,
                                       TableName,
                                       Fn(Fields.CodeFieldGUID),
                                       Data.Rule.Cascade, Data.Rule.Cascade)


    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    '''     Retrieve the Permanent Field Name of the Given field based on the Field Property of this class.
    ''' </summary>
    ''' <param name="WhichField"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            ' The key is the enum member's name, so each member used here must match a name passed
            ' to DBField in GetFields.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    '''     Provide the fully qualified permanent field name for the field specified.
    '''     Example: Accounts.Phone
    ''' </summary>
    ''' <param name="WhichField">The Field that you need</param>
    ''' <param name="IncludeTableInName">If true includes the table name in the result.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            ' With IncludeTableInName True, the result is the table name, a dot, then the field's
            ' PermName.
            Dim strResult As String

            ''Get the perm field name of the row in this table.
            strResult = DBFieldItem(WhichField).PermName

            ''If wanted, add the table name to the field name
            If IncludeTableInName = True Then
                strResult = TableName & "." & strResult
            End If

            Return strResult
        End Get
    End Property

    ''' <summary>
    ''' The parts are joined with no spaces or quoting, so Operator must carry its own spacing and
    ''' Value must already be valid SQL; for example, SQLJoin(Fields.Value, " = ", "'A'") gives the
    ''' qualified Value name followed by " = 'A'".
    ''' </summary>
    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        Dim strResult As String = ""


        strResult = Fn(WhichField, True) & [Operator] & Value

        Return strResult
    End Function


    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Code and provides the Name for the Decision Field.  Also provides Help Information and Allows the ability to pick from a List of Choices."
        End Get
    End Property
    ''' <summary>
    ''' Member names double as lookup keys into DBFields.
    ''' </summary>
    Public Enum Fields
        Display_Value
        CodeFieldGUID
        Value
        Preferred_Sort_Order
        Help
        ValueToShow
        Guid
        LookupValue
        SwitchFeatureCodeCustomFieldGUID
    End Enum
End Class
End Namespace
