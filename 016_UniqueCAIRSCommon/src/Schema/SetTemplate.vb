' Describes the set template table as schema metadata: eight typed columns with their
' relationships, a unique key, foreign keys, indexes, and sync and action-class properties. Column
' definitions are built lazily into m_DbFields the first time DBFields is read. Fn, the default
' property and SQLJoin all resolve columns through that collection by enum member name. The
' DataSet methods add constraints, foreign keys and indexes to the table found in the supplied
' DataSet under TableName. Shared helpers let other schema classes point foreign keys and lookup
' relationships at this table's GUID.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SetTemplate
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fn here triggers the lazy build of DBFields, so the sync list receives Template_Name's
    ''' PermName.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProps As New MetaSchemaProperties

        oProps.ActionClass.Add("SetManagement")

        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Template_Name))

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
    ''' Cached column collection; stays Nothing until DBFields first runs GetFields.
    ''' </summary>
    Dim m_DbFields As DBFieldCollection

    Private Function GetFields() As DBFieldCollection
        ' Assigned before any column is added, so the later Fn call, which reads DBFields, finds a
        ' non-Nothing collection and uses the partly built one instead of calling GetFields again;
        ' SwitchGUID must therefore be added before that Fn call.
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), ,
                                    DbFieldDefault.ncSystemGenerated, , , , Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Template_Name.ToString, True, GetType(String), 50,
                                    DbFieldDefault.ncMustSetYourself, , , , _
                                  "Provides the Template Name."))

        m_DbFields.Add(New DBField(TableName, Fields.SetTypeGUID.ToString, True, GetType(Guid), , _
                                            DbFieldDefault.ncMustSetYourself, SetType.GUIDRelationship("Set_Type_Name")))

        m_DbFields.Add(New DBField(TableName, Fields.Set_Name_In_Switch.ToString, True, GetType(String), 50))

        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(Guid), , _
                                             , Switch.SwitchGUIDRelationship, , , "Identifies the Switch."))

        Dim commonFilterFields As New List(Of DBField.FilterField)

        'Switch FKM Filters
        commonFilterFields.Add(New DBField.FilterField With {.EditFieldName = Fn(SetTemplate.Fields.SwitchGUID), .DropdownFieldName = FeatureKeyMap.Fields.RelatedSwitchGUID.ToString})

        ' The filter pairs this row's SwitchGUID with FeatureKeyMap.RelatedSwitchGUID, so
        ' FkmGUID choices are limited to key maps for the template's switch.
        Dim FKMFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, commonFilterFields)
        ' The filter is checked against FeatureKeyMap's GUID relationship as a secondary
        ' relationship, while the FkmGUID column's own relationship comes from the
        ' FeatureKeyMapBySwitch view.
        FKMFilter.SecondarySchemaRelationship = FeatureKeyMap.GUIDRelationShip

        Dim objDBField_setTemplateFkmGuid As DBField = New DBField(TableName, Fields.FkmGUID.ToString, False, GetType(Guid), , _
                                            DbFieldDefault.ncMustSetYourself, View.FeatureKeyMapBySwitch.GUIDRelationShip, , , , , , , FKMFilter)

        m_DbFields.Add(objDBField_setTemplateFkmGuid)

        m_DbFields.Add(New DBField(TableName, Fields.FeaturePackageGUID.ToString, False, GetType(Guid), ,
                                            DbFieldDefault.ncMustSetYourself, FeaturePackages.GUIDRelationship))

        m_DbFields.Add(New DBField(TableName, Fields.Addon_Name_In_Switch.ToString, False, GetType(String)))


        Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read builds every column through GetFields; later reads return the same cached
    ''' collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Constraints, Foreign Keys and Indexing"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique; Template_Name gets just a non-unique index below, so two rows may
        ' share a template name in the DataSet.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))

    End Sub

    ''' <summary>
    ''' SetTypeGUID's relationship is the only one here that passes Rule.Cascade; the others use
    ''' Rule.None for both rules.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'Relationship with Set Type GUID
        SetType.RelateToSetTypeGuid(dsNew, Me.TableName, Fn(Fields.SetTypeGUID), Rule.None, Rule.Cascade)

        'Relationship with Switch 

        Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)

        FeatureKeyMap.RelateToFKMGuid(dsNew, Me.TableName, Fn(Fields.FKMGuid), Rule.None, Rule.None)

        FeaturePackages.RelateToFeatPkgGuid(dsNew, Me.TableName, Fn(Fields.FeaturePackageGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.Template_Name))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SwitchGUID))

    End Sub
#End Region

#Region "Schema Properties"
    ''' <summary>
    ''' Looks up the DBField registered under the enum member's name and returns its PermName,
    ''' prefixed with TableName and a dot when requested; the first read builds DBFields.
    ''' </summary>
    Public ReadOnly Property [Fn](ByVal WhichField As SetTemplate.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strName As String

            strName = Me.DBFields(WhichField.ToString).PermName
            If IncludeTableInName Then
                strName = Me.TableName & "." & strName
            End If
            Return strName
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As SetTemplate.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value

    End Function

#End Region

#Region "Relationship Helper Functions"
    ''' <summary>
    ''' A throwaway instance supplies this table's name and GUID column for a foreign key from the
    ''' given column of p_TableToRelate; both rules default to Rule.None.
    ''' </summary>
    Friend Shared Sub RelateToSetTemplateGuid(ByVal p_dsNew As DataSet, _
                                  ByVal p_TableToRelate As String, _
                                  ByVal p_SetTemplateGUIDFieldToRelate As String, _
                                  Optional ByVal deleteRule As System.Data.Rule = Rule.None, _
                                  Optional ByVal updateRule As System.Data.Rule = Rule.None)
        Dim SetTemplate As New SetTemplate
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, SetTemplate.TableName, p_SetTemplateGUIDFieldToRelate, _
                            SetTemplate.Fn(SetTemplate.Fields.GUID), deleteRule, "", updateRule)
    End Sub

    ''' <summary>
    ''' Relationship keyed on GUID, with Template_Name as its one companion field.
    ''' </summary>
    Friend Shared Function GUIDRelationShip() As DBField.SchemaRelationship
        Dim objSetTemplate As New SetTemplate
        Return New DBField.SchemaRelationship(objSetTemplate, Fields.GUID.ToString, New String() {Fields.Template_Name.ToString})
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
    ''' Only the first eight members have columns in GetFields; lookups go by member name, not
    ''' ordinal, so member order need not match column order.
    ''' </summary>
    Public Enum Fields
        Template_Name
        GUID
        SetTypeGUID
        Set_Name_In_Switch
        SwitchGUID
        FkmGUID
        FeaturePackageGUID
        Addon_Name_In_Switch
        Set_Number_Assoc
        LastConfigureScript
        Description
        SetTemplateId
        Name
        TemplateGUID
        FieldID
        DefaultValue
        WriteProtectFlag
        IsValueVisible
        InstallationDefaultedFlag
    End Enum
End Class
End Namespace
