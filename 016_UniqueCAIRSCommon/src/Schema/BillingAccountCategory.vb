Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class BillingAccountCategory
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Metaschema"
    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New DBSchema.MetaSchemaProperties
        ret.ActionClass.Add("BillingAccount")
        Return ret
    End Function
#End Region

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NEWGUID))
        ' Required, up to 50 characters, with no generated default, so every category needs a name
        ' supplied.
        m_DbFields.Add(New DBField(TableName, Fields.Category.ToString(), True, GetType(String), 50, DbFieldDefault.USERDEFINED, , , , "Provides Account Category for the Account selected."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Built once on first use and cached. GetFields replaces the cache, so it is only called while
    ''' the cache is Nothing.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Unique constraints for Category
        Dim constraintArgs As New ADOMod.BuildConstraintArgs() With {.Table = dsNew.Tables(TableName)}
        ' Category names must be unique, so the dropdown built by GUIDRelationship never shows two
        ' equal labels.
        constraintArgs.SetFieldsToIndex(New String() {Fn(BillingAccountCategory.Fields.Category)})
        constraintArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(constraintArgs)

        ' The GUID unique constraint is added after the Category one and without a file group, so
        ' it uses the default.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(BillingAccountCategory.Fields.GUID)})
    End Sub

#Region "Fields"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BillingAccountCategory.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As BillingAccountCategory.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tmpStr As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then tmpStr = String.Concat(TableName, ".", tmpStr)
            Return tmpStr
        End Get
    End Property

#Region "Extra fields"
    ''' <summary>
    ''' Return the Field Name (in string format) for a given extra field.
    ''' </summary>
    ''' <param name="whichExtraField">The ExtraFields enumeration value indicating which field to return a name for.</param>
    ''' <param name="elementNumber">What element to return a field name for. Element 0 returns the base field name,
    ''' any other element returns the base field name followed by the element number.</param>
    ''' <returns>String representing the Field name.</returns>
    ''' <remarks>This function is aimed at Developers and Testers to facilitate accessing the valid range of extra field values.
    ''' </remarks>
    Public ReadOnly Property FnExtra(ByVal whichExtraField As BillingAccountCategory.ExtraFields, ByVal elementNumber As Byte) As String
        Get
            ' Element 0 gives the bare enum name. Any other element gives the name with the number
            ' appended, e.g. element 3 gives the name followed by "3". The Byte parameter limits
            ' elements to 0–255.
            If elementNumber = 0 Then
                Return whichExtraField.ToString()
            Else
                Return String.Concat(whichExtraField.ToString(), CStr(elementNumber))
            End If
        End Get
    End Property
#End Region


#End Region

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return String.Concat(Me.Fn(WhichField, True), [Operator], Value)
    End Function

    Friend Shared Sub RelateToAccountCategoryGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)
        ' A throwaway instance is needed because TableName and Fn are instance members.
        Dim SchemaDef As New BillingAccountCategory
        ' Delete and update rules are both None, so removing or rekeying a category does not
        ' change the rows that point at it.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, SchemaDef.TableName, p_FieldToRelate, SchemaDef.Fn(BillingAccountCategory.Fields.GUID), System.Data.Rule.None, "", System.Data.Rule.None)
    End Sub

    ''' <summary>
    ''' Return a schema relationship appropriate for consumption by dropdowns. GUID is being mapped to specific other fields.
    ''' </summary>
    Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim tmpSchema As New BillingAccountCategory
        ' Dropdowns store the GUID and display the Category text.
        Return New DBField.SchemaRelationship(tmpSchema, Fields.GUID.ToString(), New String() {Fields.Category.ToString()})
    End Function

#Region "Schema Vars"
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property


    Public ReadOnly Property Description As String
        Get
            Return "Provides Account Category for catgorizing the accounts."
        End Get
    End Property
#End Region


    Public Enum Fields
        GUID
        Category
        Description
        Name
        BillingAccountCategoryId
    End Enum
End Class
End Namespace
