' Holds the schema definitions for two linked tables: switch feature codes, and the custom
' decision fields attached to each code. Each class builds its list of DBField definitions the
' first time it is needed, keeps that list in m_DbFields, and maps Fields enum members to column
' names through the default property and Fn. The constraint, index and foreign-key methods take a
' DataSet that already holds the named table and add schema objects to it. The custom-field table
' points at a feature code through CodeGUID by calling SwitchFeatureCode.RelateToCodeGUID with
' Cascade for both the delete rule and the update rule.
Imports Unique.Utilities

Namespace Schema

Partial Public Class SwitchFeatureCode
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
    ''' <summary>
    ''' Builds the sync metadata for the "Switch" action class. It names the Feature_GUID and
    ''' SwitchFeatureSectionGUID columns as required parent links to SwitchFeature and
    ''' SwitchFeatureSection. Each Fn call here goes through DBFields, so the field list gets built
    ''' if it does not exist yet.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mdd As New Unique.Meta.DBSchema.MetaSchemaProperties
        mdd.ActionClass.Add("Switch")
        mdd.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Manufacturer_Feature_Name)) 'Needed For Matching up the codes.
        mdd.SwitchSyncProps.AddRequiredParent("SwitchFeature", Fn(Fields.Feature_GUID), "")
        mdd.SwitchSyncProps.AddRequiredParent("SwitchFeatureSection", Fn(Fields.SwitchFeatureSectionGUID), "")
        Return mdd
    End Function
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Replaces m_DbFields with a new collection and returns it. DBFields calls this only while
    ''' m_DbFields is Nothing, so the list is built once per instance. Column names come from each
    ''' Fields member's ToString, so renaming an enum member renames the column. Only fifteen of the
    ''' twenty-nine Fields members get a DBField here, and lookups resolve only those fifteen names.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))
            ' Passing SwitchFeature.GUIDRelationship ties this column to the SwitchFeature table
            ' in the field definition, separate from the DataSet foreign key made in
            ' CreateForeignKeyConstraints.
            .Add(New DBField(TableName, Fields.Feature_GUID.ToString, True, GetType(Guid), , , SwitchFeature.GUIDRelationship, , , "Identifies the Feature that is selected."))
            ' Gets its dropdown from the shared helper below, which builds it from the
            ' DTO.Table.Switch.SwitchType enum type.
            .Add(New DBField(TableName, Fields.Switch_Type.ToString, True, GetType(Byte), , , , , , "Identifies the Switch Type that is selected.") With {.DropdownManager = DropdownManagerForSwitchType()})
            .Add(New DBField(TableName, Fields.Add_Feature_Code.ToString, False, GetType(String), , , , , , "Allows the Feature Code to be added."))
            .Add(New DBField(TableName, Fields.Delete_Feature_Code.ToString, False, GetType(String), , , , , , "Allows the Feature Code to be deleted."))
            .Add(New DBField(TableName, Fields.Group_Feature_Name.ToString, False, GetType(String), 50, , , , , "Provides the Name of the Group Feature."))
            .Add(New DBField(TableName, Fields.Manufacturer_Feature_Name.ToString, False, GetType(String), 1000, , , , , "Provides the name of the feature provided by the manufacturer of the switch."))
            .Add(New DBField(TableName, Fields.SwitchFeatureSectionGUID.ToString, False, GetType(Guid), , , SwitchFeatureSection.GUIDRelationship(), , , "Relates to the section that this feature is included in, if specified."))
            .Add(New DBField(TableName, Fields.Feature_Category.ToString, True, GetType(Byte), , , , , , "") With {.DropdownManager = DropdownManagerForFeatureCategory})
            .Add(New DBField(TableName, Fields.Add_Sort_Order.ToString, False, GetType(Integer), , , , , , "Priority order feature gets ADDED to the switch"))
            .Add(New DBField(TableName, Fields.Delete_Sort_Order.ToString, False, GetType(Integer), , , , , , "Priority order feature gets REMOVED from the switch"))
            ' The only column here given DbFieldDefault.Zero.
            .Add(New DBField(TableName, Fields.Hybrid_Digital.ToString, True, GetType(Boolean), , DbFieldDefault.Zero, , , , "Triggers functionality when a phone is being converted to and from a hybrid digital"))
            ' Declares a relationship to SwitchHiPathCOSFeature. CreateForeignKeyConstraints makes
            ' DataSet foreign keys only for Feature_GUID and SwitchFeatureSectionGUID, so this
            ' column gets none.
            .Add(New DBField(TableName, Fields.COSFeatureGUID.ToString, False, GetType(Guid), , , SwitchHiPathCOSFeature.GUIDRelationship, , , "Relationship to HiPath COS Feature, if any."))
            ' Builds its dropdown inline from the DisplayNamePreference enum type instead of
            ' through a shared helper.
            .Add(New DBField(TableName, Fields.Display_Name_Preference.ToString, False, GetType(Byte), , , , , , "Determines how the feature name is displayed in the UI in Standard Sets.", , New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchFeatureCode.DisplayNamePreference))))
            .Add(New DBField(TableName, Fields.Primary_Element_Delimiter.ToString, False, GetType(String), 10, , , , , "The text between decision values that are configured as Element types that make up a primary value.  This field is ignored if there are no Element decision types."))
        End With
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Looks a field up by the enum member's name, not its numeric value. Going through DBFields
    ''' forces the lazy build, so Me(Fields.GUID) works even on a new instance.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName. With IncludeTableInName set, the table name is put in front:
    ''' Fn(Fields.Feature_GUID, True) gives TableName &amp; "." &amp; that field's PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strRtn As String = Me(WhichField).PermName
            If IncludeTableInName Then strRtn = TableName & "." & strRtn
            Return strRtn
        End Get
    End Property
    ''' <summary>
    ''' Joins the qualified name, the operator and the value with no spaces or quoting added. For
    ''' example, SQLJoin(Fields.GUID, "=", "X.GUID") gives "&lt;table&gt;.&lt;GUID perm
    ''' name&gt;=X.GUID", so the caller must supply any spacing or quotes.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The Feature_GUID link passes Rule.None and then Rule.Cascade, while the section link
        ' below passes Rule.None for both.
        SwitchFeature.RelateToFeatureGUID(dsNew, TableName, Fn(Fields.Feature_GUID), Data.Rule.None, Data.Rule.Cascade)
        SwitchFeatureSection.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchFeatureSectionGUID), Data.Rule.None, Data.Rule.None)
    End Sub
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' At most one code can exist for each combination of feature, category and switch type. A
        ' second row repeating all three values breaks this constraint.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Feature_GUID), Fn(Fields.Feature_Category), Fn(Fields.Switch_Type)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique index with Switch_Type first and Feature_Category second.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Switch_Type), Fn(Fields.Feature_Category)})
    End Sub
    ''' <summary>
    ''' This function will craete a one to many relationship on a field
    ''' </summary>
    ''' <param name="p_dsNew">The DS to create the ForeignKey on</param>
    ''' <param name="p_TableToRelate">The Table (many) whose records will point one on the primary table to the record.</param>
    ''' <param name="p_FieldToRelate">The field on P_TableToRelate that is pointing to the primary key of this table</param>

    Public Shared Sub RelateToCodeGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Data.Rule = Data.Rule.None, Optional ByVal UpdateRule As Data.Rule = Data.Rule.None)
        ' Creates a fresh SwitchFeatureCode only to read its table name and GUID column name. It
        ' then adds a foreign key from the caller's column to this table's GUID, with both rules
        ' defaulting to None.
        Dim oTbl As New SwitchFeatureCode
        Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oTbl.TableName, p_FieldToRelate, oTbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    Friend Shared Function GUIDRelationship(Optional ByVal newName As String = Nothing) As DBField.SchemaRelationship
        ' The relationship is keyed on GUID and carries Manufacturer_Feature_Name, the same column
        ' the sync metadata uses to match codes. It is built from the enum names, not from Fn.
        Dim oTbl As New SwitchFeatureCode
        Dim oRel = New DBField.SchemaRelationship(oTbl, Fields.GUID.ToString, New String() {Fields.Manufacturer_Feature_Name.ToString})
        ' In VB a Nothing string compares equal to String.Empty, so the default argument leaves
        ' CustomTranslatedFieldName unset; only a non-empty newName sets it.
        If newName <> String.Empty Then oRel.CustomTranslatedFieldName = newName
        Return oRel
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description As String
        Get
            Return "Identifes the Feature and the selected Switch Type.  It also allows the Feature Code to Added or Deleted, and provides teh Name of the Group Feature, the Name of the Group Feature Manufacturer, and provides a Category for the Switch Code."
        End Get
    End Property
    ''' <summary>
    ''' Shared, so the Switch_Type dropdown can be built without an instance.
    ''' </summary>
    Public Shared Function DropdownManagerForSwitchType() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(DTO.Table.Switch.SwitchType))
    End Function

    Public Shared Function DropdownManagerForFeatureCategory() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchFeatureCode.FeatureCategory))
    End Function
    ''' <summary>
    ''' Reports a single schema change item for the Feature_Category column under the label
    ''' "Category", together with a fixed DateTime value.
    ''' </summary>
    Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim result As New List(Of Utility.ChangeSchemaItem)
        result.Add(New Utility.ChangeSchemaItem("Category", Fn(Fields.Feature_Category), New DateTime(2009, 7, 30)))
        Return result
    End Function
    ''' <summary>Where a feature code came from (FeatureCodeSourceID); no stored value shown anywhere, so numbered from 0.</summary>
    Public Enum FeatureCodeSource As Byte
        Manufac = 0
    End Enum

    ''' <summary>Whether a feature code is controlled (IsControlledFeature); NotControlled is False.</summary>
    Public Enum IsControlled
        NotControlled = 0
        Controlled = 1
    End Enum

    ''' <summary>
    ''' Lookups use each member's name as the column name, so the member spelling must match the
    ''' DBField names added in GetFields.
    ''' </summary>
    Public Enum Fields
        Manufacturer_Feature_Name
        Feature_GUID
        SwitchFeatureSectionGUID
        GUID
        Switch_Type
        Add_Feature_Code
        Delete_Feature_Code
        Group_Feature_Name
        Feature_Category
        Add_Sort_Order
        Delete_Sort_Order
        Hybrid_Digital
        COSFeatureGUID
        Display_Name_Preference
        Primary_Element_Delimiter
        FeatureNameKEY
        FeatureName
        IsAutoGeneratedFromDualFeatureCode
        MAP_NAME
        Permanent
        feature_name
        feature_status
        Program
        FeatureCodeSourceID
        IsControlledFeature
        switch_feature_id
        NonHardwareFeature
        feature_code
        MaintenanceSectionGUID
    End Enum
End Class
Partial Public Class SwitchFeatureCodeCustomField
    Implements IClsDatabaseSchema, IClsDataDefinition
    ''' <summary>
    ''' Sync needs Decision_Field_Name and Decision_Value_Type. Unlike SwitchFeatureCode, no
    ''' required parent is declared here, even though CodeGUID links each row to a feature code.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mdd As New Unique.Meta.DBSchema.MetaSchemaProperties
        mdd.ActionClass.Add("Switch")
        mdd.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Decision_Field_Name))
        mdd.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Decision_Value_Type))
        Return mdd
    End Function
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Same lazy pattern as SwitchFeatureCode.GetFields. It adds seven of the thirteen Fields
    ''' members, and only those names can be looked up. CodeGUID is given no SchemaRelationship; its
    ''' link exists only as the foreign key made in CreateForeignKeyConstraints.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        With m_DbFields
            .Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))
            .Add(New DBField(TableName, Fields.CodeGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Code for the GUID selected."))
            .Add(New DBField(TableName, Fields.Decision_Field_Name.ToString, True, GetType(String), 100, , , , , "Provides the name for the Decision Field."))
            .Add(New DBField(TableName, Fields.Field_Help.ToString, False, GetType(String), , , , , , "Provides Help Information."))
            .Add(New DBField(TableName, Fields.Always_Pick_From_List.ToString, True, GetType(Boolean), , , , , , "Allows only the ability to pick from a List of Choices."))
            ' Dropdown built from the DecisionValueType enum type. The help text describes the
            ' Standard, Primary and Element choices.
            .Add(New DBField(TableName, Fields.Decision_Value_Type.ToString, False, GetType(Byte), , , , , , "Determines the type of decision field.  Standard is the default.  Primary indicates that this decision is the main (or primary) value for this feature.  Element indicates that this decision value is a secondary element (or piece) of the primary value.", , New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchFeatureCodeCustomField.DecisionValueType))))
            .Add(New DBField(TableName, Fields.Preferred_Sort_Order.ToString, False, GetType(Integer), , , , , , "A numeric value indicating the preferred display order relative to other custom fields."))
        End With
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Returns the Fields Structure that defines this Table Def.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' A decision field name can appear at most once per feature code. The same name under two
        ' different CodeGUID values is allowed.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CodeGUID), Fn(Fields.Decision_Field_Name)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Points CodeGUID at SwitchFeatureCode's GUID, passing Cascade as both the delete rule and
        ' the update rule.
        SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.CodeGUID), Data.Rule.Cascade, Data.Rule.Cascade)
    End Sub
    ''' <summary>
    ''' Adds nothing; this table gets only the two unique constraints from CreateTableConstraints.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    ''' <summary>
    ''' Resolves by member name through DBFields, which builds the field list on first use.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the Permanent Name for a given Field.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fn(Fields.CodeGUID, True) gives TableName & "." & that field's
            ' PermName.
            Dim strRtn As String = Me(WhichField).PermName
            If IncludeTableInName Then strRtn = TableName & "." & strRtn
            Return strRtn
        End Get
    End Property
    ''' <summary>
    ''' Returns a join expression for a given Field.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    ''' <summary>
    ''' This function will craete a one to many relationship on a field
    ''' </summary>
    ''' <param name="p_dsNew">The DS to create the ForeignKey on</param>
    ''' <param name="p_TableToRelate">The Table (many) whose records will point one on the primary table to the record.</param>
    ''' <param name="p_CodeFieldGUIDFieldToRelate">The field on P_TableToRelate that is pointing to the primary key of this table</param>
    Friend Shared Sub RelateToCodeFieldGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_CodeFieldGUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
        ' Unlike SwitchFeatureCode.RelateToCodeGUID, both rules must be passed here because there
        ' are no defaults. The foreign key targets this table's GUID column.
        Dim oTbl As New SwitchFeatureCodeCustomField
        Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oTbl.TableName, p_CodeFieldGUIDFieldToRelate, oTbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    ''' <summary>
    ''' Keyed on GUID and carries Decision_Field_Name. There is no parameter for a custom translated
    ''' name.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim oTbl As New SwitchFeatureCodeCustomField
        Return New DBField.SchemaRelationship(oTbl, Fields.GUID.ToString, New String() {Fields.Decision_Field_Name.ToString})
    End Function
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Each member's ToString is used as its column name by GetFields and by the default property.
    ''' </summary>
    Public Enum Fields
        Decision_Field_Name
        Decision_Value_Type
        GUID
        CodeGUID
        Field_Help
        Always_Pick_From_List
        Preferred_Sort_Order
        CustomFieldName
        ForcedList
        Number
        CustFieldGUID
        LookupField
        SwitchFeatureCodeGUID
    End Enum
End Class

End Namespace
