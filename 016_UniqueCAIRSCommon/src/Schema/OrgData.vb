' Defines the schema of the organization table: its columns, keys, unique constraints and indexes,
' plus a history of renamed and deleted columns. GetFields builds the field metadata once and
' caches it in m_DbFields, and DBFields serves it from there. Fn turns the Fields enum names into
' column names. CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each look
' this table up in the given DataSet by TableName, so the table must already be there. Each
' organization points to its parent through ParentGUID, which forms a tree, and to an OrgLevel row
' through Organization_Level. Other tables use the shared GUIDRelationship and
' RelateToOrganizationGUID helpers to reference it.
Imports Unique.Utilities

Namespace Schema
Partial Public Class OrgData
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Returns a list of the changes to the schema in the tblOrgData table-class
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        ' Each constructor entry pairs an earlier column name with the current Fields member name
        ' and a change date, so Name maps to Organization_Name and User_Misc_1 through User_Misc_5
        ' map to Org_Misc_1 through Org_Misc_5. DeletedField entries record columns removed from
        ' the table, one of them named through TCOGuidDelField rather than a literal.
        Dim lst As New List(Of Utility.ChangeSchemaItem)
        lst.Add(New Utility.ChangeSchemaItem("Name", OrgData.Fields.Organization_Name.ToString, New Date(2009, 6, 30)))
        lst.Add(New Utility.ChangeSchemaItem("LevelNumber", OrgData.Fields.Organization_Level.ToString, New Date(2009, 6, 30)))

        lst.Add(New Utility.ChangeSchemaItem("User_Misc_1", OrgData.Fields.Org_Misc_1.ToString, New Date(2011, 2, 24)))
        lst.Add(New Utility.ChangeSchemaItem("User_Misc_2", OrgData.Fields.Org_Misc_2.ToString, New Date(2011, 2, 24)))
        lst.Add(New Utility.ChangeSchemaItem("User_Misc_3", OrgData.Fields.Org_Misc_3.ToString, New Date(2011, 2, 24)))
        lst.Add(New Utility.ChangeSchemaItem("User_Misc_4", OrgData.Fields.Org_Misc_4.ToString, New Date(2011, 2, 24)))
        lst.Add(New Utility.ChangeSchemaItem("User_Misc_5", OrgData.Fields.Org_Misc_5.ToString, New Date(2011, 2, 24)))

        lst.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID", New Date(2013, 5, 8)))
        lst.Add(Utility.ChangeSchemaItem.DeletedField(TCOGuidDelField, New Date(2021, 3, 2)))

        lst.Add(Utility.ChangeSchemaItem.DeletedField("ConvertGUID", New Date(2021, 6, 30)))


        Return lst
    End Function

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim returnMeta = New Meta.DBSchema.MetaSchemaProperties
        ' Unlike OrgLevel, this table sets AlwaysAllowRead.
        returnMeta.AlwaysAllowRead = True
        returnMeta.ActionClass.Add("Organization")
        ' The archive info links Organization_Level to OrgLevel.LevelNumber, the same column pair
        ' as the foreign key created in CreateForeignKeyConstraints.
        returnMeta.AdditionalInfoForArchiving = New Meta.DBSchema.AdditionalArchiveInfo With {
            .RelatedTable = "OrgLevel",
            .FieldnameInRelatedTable = OrgLevel.Fields.LevelNumber.ToString,
            .FieldNameInReferencingRecord = OrgData.Fields.Organization_Level.ToString}
        Return returnMeta
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Resolves the field by the enum member's text, which is the same string GetFields
            ' registers as the column name. The first access builds the field list through
            ' DBFields.
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first read calls GetFields, which fills m_DbFields itself; later reads return
            ' the cached collection without rebuilding it.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the enum text as it stands, e.g. Fn(Fields.Code) is "Code" and
            ' Fn(Fields.Code, True) is TableName & ".Code". It never reads DBFields, unlike
            ' OrgLevel.Fn.
            Dim s As String = WhichField.ToString
            If IncludeTableInName Then s = TableName & "." & s
            Return s
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Plain concatenation with no added spaces or quotes: SQLJoin(Fields.Code, " = ", "'A1'")
        ' gives TableName & ".Code = 'A1'". The caller must therefore put the spacing in Operator
        ' and any quoting in Value.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#Region "Public Overloads Function GetFields() As DBFieldCollection"
    Private Function GetFields() As DBFieldCollection
        ' Assigns m_DbFields directly as well as returning it, so the assignment in DBFields
        ' stores the same collection. Each DBField receives the table, the enum's column name, a
        ' Boolean flag, the .NET type, a size, a default, an optional relationship and a help
        ' description.
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.NewGuid))
        ' ParentGUID relates back to this table's own GUID, which makes organizations a tree. Its
        ' default is Null, and its lookup uses the translated field name Parent_Name.
        m_DbFields.Add(New DBField(TableName, Fields.ParentGUID.ToString, False, GetType(Guid), Nothing, DbFieldDefault.Null, OrgData.GUIDRelationship("Parent_Name"), , , "Identifies  the Organization above the selected Organization."))
        ' The Byte type matches OrgLevel.LevelNumber, which this column references both through
        ' OrgLevel.Relationship and through the foreign key.
        m_DbFields.Add(New DBField(TableName, Fields.Organization_Level.ToString, True, GetType(Byte), Nothing, , OrgLevel.Relationship, , , "Provides the Level Number of the selected Organization."))
        m_DbFields.Add(New DBField(TableName, Fields.Code.ToString, False, GetType(String), 3, , Nothing, , , "Provides the Code Number for the selected Organization."))
        m_DbFields.Add(New DBField(TableName, Fields.Organization_Name.ToString, True, GetType(String), 100, , Nothing, , , "Provides the Name of the selected Organization."))
        ' The description names the governing system setting through String.Format. Unlike the
        ' other string columns, this one is given no size.
        m_DbFields.Add(New DBField(TableName, Fields.Organization_Path.ToString, False, GetType(String), Nothing, DbFieldDefault.Null, Nothing, Nothing, Nothing, String.Format("Provides the full path to the organization.  This path can either be manually or automatically updated depending on the value of the {0} system setting.", "Auto Update Organization Full Path")))
        m_DbFields.Add(New DBField(TableName, Fields.Abbreviation.ToString, False, GetType(String), 15, , Nothing, , , "Provides the Abbreviation of the Name of the selected Organization."))
        m_DbFields.Add(New DBField(TableName, Fields.Sort_Position.ToString, False, GetType(Integer), Nothing, , Nothing, , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Org_Misc_1.ToString, False, GetType(String), 60, , Nothing, Nothing, Nothing, "Extra field for user-defined information."))
        m_DbFields.Add(New DBField(TableName, Fields.Org_Misc_2.ToString, False, GetType(String), 60, , Nothing, Nothing, Nothing, "Extra field for user-defined information."))
        m_DbFields.Add(New DBField(TableName, Fields.Org_Misc_3.ToString, False, GetType(String), 60, , Nothing, Nothing, Nothing, "Extra field for user-defined information."))
        m_DbFields.Add(New DBField(TableName, Fields.Org_Misc_4.ToString, False, GetType(String), 60, , Nothing, Nothing, Nothing, "Extra field for user-defined information."))
        m_DbFields.Add(New DBField(TableName, Fields.Org_Misc_5.ToString, False, GetType(String), 60, , Nothing, Nothing, Nothing, "Extra field for user-defined information."))
        ' Both officer and manager links pass size 0 and a Null default, and each carries a
        ' relationship to its own table. The resource manager lookup gets the translated name
        ' Resource_Manager.
        m_DbFields.Add(New DBField(TableName, Fields.CommandingOfficerGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Null, CommandingOfficer.GUIDRelationship, , , "Reference to the commanding officer for this organization."))
        m_DbFields.Add(New DBField(TableName, Fields.ResourceManagerGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Null, ResourceManagerMain.GUIDRelationship("Resource_Manager"), Nothing, Nothing, "Reference to the resource manager for this organization."))
        ' Both Boolean flags default to False when no value is given.
        m_DbFields.Add(New DBField(TableName, Fields.Billing_Rollup.ToString, True, GetType(Boolean), 0, DbFieldDefault.FalseVal, , , , "Determines if this organization acts as a rollup account for billing rollup reports by organization."))
        m_DbFields.Add(New DBField(TableName, Fields.Inactive.ToString, True, GetType(Boolean), 0, DbFieldDefault.FalseVal, , , , "Is the Organization inactive."))

        Return m_DbFields
    End Function
#End Region

#Region "Public Overridable Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet)"
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Dim l As New OrgLevel
        ' With update rule Cascade, renumbering a level in OrgLevel flows into Organization_Level,
        ' while deleting a level uses Rule.None. The OrgLevel instance is created only to read its
        ' table and column names.
        CreateForeignKey(dsNew, TableName, l.TableName, Fn(OrgData.Fields.Organization_Level), l.Fn(OrgLevel.Fields.LevelNumber), Rule.None, "", Rule.Cascade)
        ' This self-referencing key runs from ParentGUID to GUID. Both rules are passed as None,
        ' which overrides the helper's default Cascade update rule.
        RelateToOrganizationGUID(dsNew, TableName, Fn(OrgData.Fields.ParentGUID), Rule.None, Rule.None)
        CommandingOfficer.RelateToGuid(dsNew, TableName, Fn(OrgData.Fields.CommandingOfficerGUID), Rule.None, Rule.None)
        ResourceManagerMain.RelateToResourceManagerGuid(dsNew, TableName, Fn(OrgData.Fields.ResourceManagerGUID), Rule.None, Rule.None)
    End Sub
#End Region

#Region "Public Overridable Sub CreateTableConstraints(ByVal dsNew As DataSet)"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUniqueConstraint(dsNew.Tables(TableName), Fn(OrgData.Fields.GUID))
        ' GUID is unique on its own. The ParentGUID plus Organization_Name pair keeps sibling
        ' names distinct, so two organizations can share a name only under different parents.
        CreateUniqueConstraint(dsNew.Tables(TableName), Fn(OrgData.Fields.ParentGUID), Fn(OrgData.Fields.Organization_Name))

    End Sub
#End Region

#Region "Public Overridable Sub CreateIndexes(ByVal dsNew As DataSet)"
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The ParentGUID index covers lookups of an organization's children. The two-column index
        ' orders rows by Sort_Position, then Organization_Name.
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(OrgData.Fields.ParentGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(OrgData.Fields.Sort_Position), Fn(OrgData.Fields.Organization_Name))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(OrgData.Fields.CommandingOfficerGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(OrgData.Fields.ResourceManagerGUID))

        ' The custom clustered index orders the table by Organization_Level and includes the
        ' listed columns, so reads filtered on level can take these values from the index itself.
        Dim clsBuildIndexArgs As New BuildIndexArgs()
        clsBuildIndexArgs.Table = dsNew.Tables(TableName)
        clsBuildIndexArgs.ClusterOption = ClusterType.Clustered
        clsBuildIndexArgs.SetFieldsToIndex(New String() {Fn(OrgData.Fields.Organization_Level)})
        clsBuildIndexArgs.CustomIndexName = "IX_OrgData_Organization_Level_Custom"
        clsBuildIndexArgs.SetAdditionalIncludeFieldsInIndex(New String() {Fn(OrgData.Fields.GUID) _
                                                              , Fn(OrgData.Fields.ParentGUID) _
                                                              , Fn(OrgData.Fields.Code) _
                                                              , Fn(OrgData.Fields.Organization_Name) _
                                                              , Fn(OrgData.Fields.Abbreviation) _
                                                              , Fn(OrgData.Fields.Sort_Position) _
                                                              , Fn(OrgData.Fields.Inactive)})
        CreateIndexNonUnique(clsBuildIndexArgs)


    End Sub
#End Region
    ''' <summary>
    ''' Helper that other tables use to add a foreign key to OrgData.GUID. Updates cascade and
    ''' deletes take no action unless the caller passes another rule.
    ''' </summary>
    Friend Shared Sub RelateToOrganizationGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                               ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.Cascade)

        ' An instance is needed because TableName and Fn are instance members. Under the default
        ' Cascade update rule, changing an organization's GUID updates the rows that reference it.
        Dim clsOrg As New OrgData
        CreateForeignKey(p_dsNew, p_TableToRelate, clsOrg.TableName, p_FieldToRelate, clsOrg.Fn(OrgData.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Friend Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As DBField.SchemaRelationship
        Dim clsOrg As New OrgData

        ' The relationship is keyed on GUID and shows Organization_Name and Organization_Level as
        ' the display columns for fields that reference it.
        Dim returnRelationship = New DBField.SchemaRelationship(
                                        clsOrg,
                                        OrgData.Fields.GUID.ToString,
                                        New String() {OrgData.Fields.Organization_Name.ToString, OrgData.Fields.Organization_Level.ToString}
                                        )

        ' VB treats Nothing as equal to String.Empty here, so both the default Nothing and an
        ' empty string keep the relationship's own name. ParentGUID, for example, passes
        ' Parent_Name.
        If p_customFieldName <> String.Empty Then
            returnRelationship.CustomTranslatedFieldName = p_customFieldName
        End If

        Return returnRelationship
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Provides information regarding the identity of the Organization including the Name, Code Number, Level Number and the identity of the parent organization (if any). Also provides the capability to convert Cairs 32 data."
        End Get
    End Property

    ''' <summary>
    ''' Fn, DBFieldItem and GetFields use member names as column names exactly as written, so
    ''' renaming a member renames its column.
    ''' </summary>
    Public Enum Fields
        GUID
        ParentGUID
        Organization_Level
        Code
        Organization_Name
        Organization_Path
        Abbreviation
        Sort_Position
        Org_Misc_1
        Org_Misc_2
        Org_Misc_3
        Org_Misc_4
        Org_Misc_5
        CommandingOfficerGUID
        ResourceManagerGUID
        Billing_Rollup
        Inactive
        WorkCenter_GUID
        LaborGroup_GUID
        OrgName
        RECORD_GUID
        PhoneNumber
        ParentID
        DepthLevel
        LongDescription
        Org_ID
        Name
        ParentOrganizationGUID
        Level
        OrgData_Direction
        OrgLevelGUID
        OrganizationGUID
        OrganizationName
        OrganizationLevel
        OrganizationOffset
        OrgId
        OrgShortName
        Tracking_Center_Name
        Field01
        Field02
        Object_GUID
        Org_GUID
        TableName
    End Enum
End Class
End Namespace
