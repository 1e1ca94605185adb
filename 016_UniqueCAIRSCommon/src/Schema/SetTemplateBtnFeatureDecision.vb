' Defines the table schema for decisions tied to a set template button feature: each row stores a
' decision field name and the value selected for it. Field definitions are built once on first
' read of DBFields and cached, and every name lookup (Fn, DBFieldItem, the metadata, constraint
' and index methods) goes through that cache. The constraint, foreign key and index methods each
' expect a DataSet that already holds a table under TableName. They add a unique key, a cascading
' link to the parent button feature and a lookup index.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SetTemplateBtnFeatureDecision
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Does no setup; field definitions are created later, on the first read of DBFields.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProps As New MetaSchemaProperties

        ' Builds a fresh MetaSchemaProperties on each call; the Fn call below also fills the field
        ' cache if it is still empty.
        oProps.ActionClass.Add("SetManagement")

        ' DecisionFieldName is the only field named as needed by switch sync.
        ' SetTemplateBtnFeatureGUID and the selected value are not listed.
        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.DecisionFieldName))


        Return oProps
    End Function

#Region "Table Name"
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
#End Region

#Region "Define Fields"
    ''' <summary>
    ''' Stays Nothing until DBFields is first read; after that it holds the shared field
    ''' definitions.
    ''' </summary>
    Dim m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Also assigns m_DbFields, so calling it again replaces the cached fields.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' The GUID key is filled by the system, so callers never set it; it is the only field
        ' given no description.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), ,
                                    DbFieldDefault.ncSystemGenerated, , , , Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.SetTemplateBtnFeatureGUID.ToString, True, GetType(Guid), ,
                                    DbFieldDefault.ncMustSetYourself, , , , _
                                  "Identifies the Set Template Button Feature."))
        ' The field name and the selected value are each limited to 30 characters.
        m_DbFields.Add(New DBField(TableName, Fields.DecisionFieldName.ToString, True, GetType(String), 30, _
                                            DbFieldDefault.ncMustSetYourself, , , , "Provides the Decision Field Name."))

        m_DbFields.Add(New DBField(TableName, Fields.DecisionValueSelected.ToString, True, GetType(String), 30, _
                                            DbFieldDefault.ncMustSetYourself, , , , "Provides the Value Selected."))


        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the fields only once; later reads return the same collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Constraints, Foreign Keys and Indexing"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique, so the same DecisionFieldName can be stored more than once for one
        ' button feature.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'Relationship with SetTemplateButtonFeature
        SetTemplateButtonFeature.RelateToTemplateButtonFeatureGUID(dsNew, Me.TableName, Fn(Fields.SetTemplateBtnFeatureGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Indexed for finding decisions by their button feature.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SetTemplateBtnFeatureGUID))

    End Sub
#End Region

#Region "Schema Properties"
    ''' <summary>
    ''' Being the default property, an instance indexed by a Fields value, such as x(Fields.GUID),
    ''' returns that field's DBField.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fields are looked up by enum name. Returns "&lt;TableName&gt;.&lt;PermName&gt;" when
    ''' IncludeTableInName is True.
    ''' </summary>
    Public ReadOnly Property [Fn](ByVal WhichField As SetTemplateBtnFeatureDecision.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strName As String

            ' The enum member's name must match the name the field was added under, or the lookup
            ' fails.
            strName = Me.DBFields(WhichField.ToString).PermName
            If IncludeTableInName Then
                strName = Me.TableName & "." & strName
            End If
            Return strName
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As SetTemplateBtnFeatureDecision.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' No spaces or quotes are added, so SQLJoin(Fields.GUID, " = ", "'abc'") gives
        ' "<TableName>.<PermName> = 'abc'" only because the caller supplied them.
        Return Fn(WhichField, True) & [Operator] & Value

    End Function

#End Region

#Region "Schema Description"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Fields are always found by member name, never by numeric value, so this order need not match
    ''' the order in GetFields.
    ''' </summary>
    Public Enum Fields
        DecisionFieldName
        GUID
        SetTemplateBtnFeatureGUID
        DecisionValueSelected
    End Enum
End Class
End Namespace
