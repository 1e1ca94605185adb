' Defines the StandardFeatureParameter table, where each row holds one setting value for one
' custom field of a standard feature. It follows the same pattern as StandardFeature: Fields names
' drive the columns, DBFields caches the field list, and the create methods add a unique key,
' foreign keys and indexes to an existing DataSet table. GetChanges also reports columns removed
' or renamed in this table, through IClsChangedSchema. The meta properties add a two-column
' relationship that ties a stored value to an entry in SwitchFeatureCodeCustomFieldList for the
' same custom field. Parameters are deleted along with their feature, because that foreign key
' cascades.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports System.Data

Namespace Schema
''' <summary>
''' Detailed information for standard feature parameters.  
''' </summary>
Public Class StandardFeatureParameter
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Table name returned by TableName and used for every DataSet table lookup here.
    ''' </summary>
    Const TblName As String = "StandardFeatureParameter"

#Region "Common Fields"

    ''' <summary>
    ''' Member names are the column names; StandardFeatureGUID is also the target of the rename
    ''' recorded in GetChanges.
    ''' </summary>
    Enum Fields
        GUID
        StandardFeatureGUID
        SwitchFeatureCodeCustomFieldGUID
        Feature_Setting_Value
    End Enum

    ''' <summary>
    ''' Returns a new list on each call: two dropped columns sharing one change date, and one
    ''' rename. The rename target comes from Fn, so renaming the enum member moves the target with
    ''' it.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changeDate = New Date(2020, 11, 18) 'arbitrary date before project date.
        Dim changes As New List(Of Utility.ChangeSchemaItem)
        With changes
            .Add(Utility.ChangeSchemaItem.DeletedField("Feature_Setting_Position", changeDate))
            .Add(Utility.ChangeSchemaItem.DeletedField("Feature_Setting_Display_Text", changeDate))
            .Add(Utility.ChangeSchemaItem.RenamedField("StandardButtonFeatureGUID", Fn(Fields.StandardFeatureGUID), New Date(2021, 1, 7)))
        End With
        Return changes
    End Function

#End Region

#Region "ClsSchema Implementation"

    ''' <summary>
    ''' Unlike StandardFeature, ChildIncluded is not set here. SwitchFeatureCodeCustomFieldList is
    ''' added twice as a required parent, once matching the custom field GUID to CodeFieldGUID and
    ''' once matching the setting value to Value.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
        With GetMetaProperties
            .ActionClass.Add("StandardSetDevice")
            .ActionClass.Add("StandardButton")
            .PrimaryDisplayFieldList.Add(Fn(Fields.Feature_Setting_Value))
            With .SwitchSyncProps
                .FieldsNeededBySync.Add(Fn(Fields.Feature_Setting_Value))
                .Included = True
                .AddRequiredParent("StandardFeature", Fn(Fields.StandardFeatureGUID), "")
                .AddRequiredParent("SwitchFeatureCodeCustomField", Fn(Fields.SwitchFeatureCodeCustomFieldGUID), "")
                .AddRequiredParent("SwitchFeatureCodeCustomFieldList", Fn(Fields.SwitchFeatureCodeCustomFieldGUID), SwitchFeatureCodeCustomFieldList.Fields.CodeFieldGUID.ToString)
                .AddRequiredParent("SwitchFeatureCodeCustomFieldList", Fn(Fields.Feature_Setting_Value), SwitchFeatureCodeCustomFieldList.Fields.Value.ToString)
            End With
            ' Composite relationship: the child columns (SwitchFeatureCodeCustomFieldGUID,
            ' Feature_Setting_Value) pair by position with the parent columns (CodeFieldGUID,
            ' Value). For example, a row with custom field G and value "X" relates to the list row
            ' with CodeFieldGUID G and Value "X". The add order below must keep that pairing.
            Dim customFieldList As New SwitchFeatureCodeCustomFieldList
            Dim foreignKey As Meta.DBSchema.ForeignKeyDefinition = Meta.DBSchema.ForeignKeyDefinition.NewSingle(TblName, Fn(Fields.SwitchFeatureCodeCustomFieldGUID), customFieldList.TableName, customFieldList.Fn(SwitchFeatureCodeCustomFieldList.Fields.CodeFieldGUID))
            foreignKey.ChildFieldList.Add(Fn(Fields.Feature_Setting_Value))
            foreignKey.ParentFieldList.Add(customFieldList.Fn(SwitchFeatureCodeCustomFieldList.Fields.Value))
            .CustomRelationshipList.Add(foreignKey)
        End With
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' The GUID and both foreign key columns pass True as the third argument; only
    ''' Feature_Setting_Value passes False.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.System))

            .Add(New DBField(TableName, Fields.StandardFeatureGUID.ToString, True, GetType(Guid), , DbFieldDefault.Default, StandardFeature.GUIDRelationship, , , "Relates to the standard button feature."))
            .Add(New DBField(TableName, Fields.SwitchFeatureCodeCustomFieldGUID.ToString, True, GetType(Guid), , DbFieldDefault.Default, SwitchFeatureCodeCustomField.GUIDRelationship, , , "Relates to the custom field for the related feature."))
            .Add(New DBField(TableName, Fields.Feature_Setting_Value.ToString, False, GetType(String), , DbFieldDefault.Default, , , , "The setting value for the feature custom field."))
        End With
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazy: the first access builds the collection with GetFields, and later accesses reuse it.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    ''' <summary>
    ''' Field cache; Nothing until DBFields is first read.
    ''' </summary>
    Dim m_DbFields As DBFieldCollection

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    ''' <summary>
    ''' Deleting or updating a standard feature cascades to its parameters, while custom field links
    ''' are not cascaded. The composite link to the custom field list exists only in the meta
    ''' properties, not as a DataSet constraint.
    ''' </summary>
    Public Overloads Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        StandardFeature.RelateToGUID(dsNew, TableName, Fn(Fields.StandardFeatureGUID), Rule.Cascade, Rule.Cascade)
        SwitchFeatureCodeCustomField.RelateToCodeFieldGUID(dsNew, TableName, Fn(Fields.SwitchFeatureCodeCustomFieldGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' Each foreign key column gets its own non-unique index.
    ''' </summary>
    Public Overloads Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StandardFeatureGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchFeatureCodeCustomFieldGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Feature_Setting_Value, True) gives
    ''' "StandardFeatureParameter.Feature_Setting_Value".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Keeps track of the values for custom feature setting parameters that are needed to configure a feature in a switch."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

#End Region

End Class

End Namespace
