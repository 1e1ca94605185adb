' Defines the DataSet schema for three set-device tables: the main set record, the feature group,
' and the button-feature rows that join a group to switch feature codes. Each base class builds
' its field list the first time DBFields is read and keeps it for later calls.
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes then work on a DataSet
' that must already hold a table named TableName. Foreign keys run the other way round: the
' referencing table calls RelateToGUID or a similar method on the related schema, which links that
' table's column to the related table's GUID column. The Proposed subclasses supply the table
' name, description, version-stamp field and related schema instances.
Imports Unique.CairsNET4.Schema
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.ComponentModel

Namespace Schema

 Partial Public MustInherit Class SetMainBase
     Implements IClsDatabaseSchema
     Implements IClsDataDefinition
     Implements IClsBetaSchema

  ''' <summary>
  ''' Builds a new MetaSchemaProperties on each call, with "Switch" as its only action class, so
  ''' callers can change the result without touching other callers' copies.
  ''' </summary>
  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
   Dim ThisMetaProperties As New MetaSchemaProperties
   ThisMetaProperties.ActionClass.Add("Switch")
   Return ThisMetaProperties
  End Function


  ''' <summary>
  ''' Every class in this file returns the same category, "SetDevice", which groups the three tables
  ''' together.
  ''' </summary>
  Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
   Get
    Return "SetDevice"
   End Get
  End Property


  ''' <summary>
  ''' Assigns m_DbFields directly and returns the same collection. Columns appear in the order they
  ''' are added, and each column is named by its enum member's ToString, so renaming a Fields member
  ''' renames the column.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
   m_DbFields = New DBFieldCollection

   ' GUID is the only field here built with DbFieldDefault.None. Every other field is AutoCreate,
   ' except Primary_Number_Button, which is Zero.
   m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))

   ' Only this field passes a relationship object, taken from Site.GUIDRelationship; the foreign
   ' key itself is still made in CreateForeignKeyConstraints.
   m_DbFields.Add(New DBField(TableName, Fields.SwitchSiteGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AutoCreate, Site.GUIDRelationship(Nothing, False), Nothing, DBField.SqlAggregateType.None, "Identifies the Site.", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Identifies the Switch.", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, Fields.SetTemplateGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Identifies the Set Template.", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, Fields.PortGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Identifies the Port.", False, Nothing, False, Nothing, Nothing))

   ' The only sized string field besides Set_Name_In_Switch: 100 characters, against 50 for the
   ' switch name.
   m_DbFields.Add(New DBField(TableName, Fields.Port_Description.ToString, False, GetType(String), 100, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Old Port ID", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, Fields.FeatureKeyMapGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, Fields.SetFeatureGroupGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Identifies the group of features that relate to this button.", False, Nothing, False, Nothing, Nothing))

   ' Defaults to zero rather than AutoCreate, so a new set starts with button 0 as its
   ' primary-number button.
   m_DbFields.Add(New DBField(TableName, Fields.Primary_Number_Button.ToString, False, GetType(Integer), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "Button assigned to primary DN for this set.", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, Fields.Hybrid_Digital.ToString, False, GetType(Boolean), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, Fields.Set_Name_In_Switch.ToString, False, GetType(String), 50, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, Fields.ExtraFieldGroupGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Keeps track of all user-defined fields for this record.", False, Nothing, False, Nothing, Nothing))

   ' The dropdown manager draws its choices from the SetDeviceDeclaration.SwitchInstallStatus
   ' enum, and the column is stored as a Byte.
   m_DbFields.Add(New DBField(TableName, Fields.Switch_Install_Status.ToString, True, GetType(Byte), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Indicates the install status of this part of a set device in the switch.", False, _
      New DBField.DropdownManagerClass(GetType(SetDeviceDeclaration.SwitchInstallStatus)), False, Nothing, Nothing))

   ' Added last, so the version stamp is always the final column. The subclass builds it from its
   ' own table name.
   m_DbFields.Add(CreateVersionStampField())

   Return m_DbFields
  End Function

  ''' <summary>
  ''' Lazy cache: the first read builds the collection through GetFields, and later reads return
  ''' that same instance. DBFieldItem and Fn both go through this property.
  ''' </summary>
  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
   Get
    If m_DbFields Is Nothing Then
     m_DbFields = GetFields()
    End If
    Return m_DbFields
   End Get
  End Property

#Region "Create Constraints"

  ''' <summary>
  ''' Looks the table up by name, so it must run after the table is in dsNew. Only GUID is made
  ''' unique here.
  ''' </summary>
  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
   Dim dtSet As DataTable

   dtSet = dsNew.Tables(Me.TableName)

   ADOMod.CreateUNIQUEConstraint(dtSet, New String() {Me.Fn(Fields.GUID)})
  End Sub

  ''' <summary>
  ''' Each related schema creates the key that links one of this table's columns to its own GUID.
  ''' All seven use Rule.None for delete and update, so changes to a parent row are not cascaded to
  ''' set rows.
  ''' </summary>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
   PortDetail.RelateToPortDetailGuid(dsNew, TableName, Fn(Fields.PortGUID), Rule.None, Rule.None)

   SetTemplate.RelateToSetTemplateGuid(dsNew, TableName, Fn(Fields.SetTemplateGUID), Rule.None, Rule.None)

   FeatureKeyMap.RelateToFKMGuid(dsNew, TableName, Fn(Fields.FeatureKeyMapGUID), Rule.None, Rule.None)

   Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)

   Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SwitchSiteGUID), Rule.None, Rule.None)

   ' Goes through the SchemaFeatureGroup property, which the Proposed subclass fills in its
   ' constructor; without that the call would have no instance to run on.
   SchemaFeatureGroup.RelateToGUID(dsNew, TableName, Fn(Fields.SetFeatureGroupGUID), Rule.None, Rule.None)

   SetManagementCustomFieldGroupProposed.RelateToGUID(dsNew, TableName, Fn(Fields.ExtraFieldGroupGUID), Rule.None, Rule.None)
  End Sub


#End Region

  ''' <summary>
  ''' Adds non-unique indexes on six of the foreign-key columns. ExtraFieldGroupGUID gets no index
  ''' here.
  ''' </summary>
  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
   ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchSiteGUID)})

   ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID)})

   ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SetTemplateGUID)})

   ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.PortGUID)})

   ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.FeatureKeyMapGUID)})

   ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SetFeatureGroupGUID)})

  End Sub


  ''' <summary>
  ''' Default property, so schema(Fields.PortGUID) returns the DBField. The lookup is by the enum
  ''' name and builds the field list if needed.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
   Get
    Return DBFields.Item(WhichField.ToString)
   End Get
  End Property

  ''' <summary>
  ''' Unlike the other Fn properties in this file, this one returns the field's PermName, so it
  ''' always forces DBFields to be built. With IncludeTableInName True, Fields.SwitchGUID gives
  ''' TableName &amp; "." &amp; PermName.
  ''' </summary>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
   Get
    Dim RetVal As String

    RetVal = DBFieldItem(WhichField).PermName
    If IncludeTableInName = True Then
     RetVal = TableName & "." & RetVal
    End If

    Return RetVal
   End Get
  End Property

  ''' <summary>
  ''' Builds a single comparison from the table-qualified field name. Operator is inserted with no
  ''' spaces around it.
  ''' </summary>
  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
   Dim SQLString As String

   ' Value is appended exactly as given, so any quoting or formatting must already be in it. For
   ' example, passing "=" and "'x'" for PortGUID yields TableName.PortName='x', where PortName is the
   ' field's PermName.
   SQLString = Fn(WhichField, True) & [Operator] & Value

   Return SQLString
  End Function

  Public ReadOnly Property VisibleToUser() As Boolean
   Get
    Return True
   End Get
  End Property

  ''' <summary>
  ''' Called by another table's schema to make its p_GUIDFieldToRelate column reference this table's
  ''' GUID column. The delete and update rules are passed through unchanged.
  ''' </summary>
  Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
   ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Me.TableName, p_GUIDFieldToRelate, Me.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
  End Sub

     ''' <summary>
     ''' Each member's name is also the column name used by GetFields and DBFieldItem, so members
     ''' and columns must stay in step.
     ''' </summary>
     Public Enum Fields
         GUID
         SwitchSiteGUID
         SwitchGUID
         SetTemplateGUID
         PortGUID
         Port_Description
         FeatureKeyMapGUID
         SetFeatureGroupGUID
         Primary_Number_Button
         Hybrid_Digital
         Set_Name_In_Switch
         ExtraFieldGroupGUID
         Switch_Install_Status
     End Enum
     ''' <summary>
     ''' Subclasses must supply the related schema instances, the table name, the description and
     ''' the version-stamp field. GetFields and CreateForeignKeyConstraints depend on all of these.
     ''' </summary>
     Public MustOverride ReadOnly Property SchemaFeatureGroup As SetFeatureGroupBase
     Public MustOverride ReadOnly Property SchemaExtraFieldGroup As SetManagementCustomFieldGroupProposed
     Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
     Public MustOverride ReadOnly Property Description() As String
     Protected MustOverride Function CreateVersionStampField() As DBField
 End Class

 Partial Public Class SetMainProposed
  Inherits SetMainBase

#Region "Class Initialization"
  ''' <summary>
  ''' Creates the related schema objects when the class is built, so SchemaFeatureGroup and
  ''' SchemaExtraFieldGroup are set before any constraint call uses them.
  ''' </summary>
  Public Sub New()
   InitializeRelatedSchema()
  End Sub

  Private Sub InitializeRelatedSchema()
   ' A new SetFeatureGroupProposed per instance; its RelateToGUID targets the Proposed
   ' feature-group table name.
   m_schFeatureGroup = New SetFeatureGroupProposed
   m_schExtraFieldGroup = New SetManagementCustomFieldGroupProposed
  End Sub

#End Region

  Public Overrides ReadOnly Property SchemaFeatureGroup As SetFeatureGroupBase
   Get
    Return m_schFeatureGroup
   End Get
  End Property

  Public Overrides ReadOnly Property SchemaExtraFieldGroup As SetManagementCustomFieldGroupProposed
   Get
    Return m_schExtraFieldGroup
   End Get
  End Property

#Region "Definitions"

  ''' <summary>
  ''' The table name comes from TblName. GetFields, the constraint methods and Fn all use this
  ''' value.
  ''' </summary>
  Public Overrides ReadOnly Property TableName() As String
   Get
    Return TblName
   End Get
  End Property

  Public Overrides ReadOnly Property Description() As String
   Get
    ' Records that this table holds changes not yet sent to a switch, and that rows deleted here
    ' but not in the switch are gone from it.
    Return "General Information related to the Set.  Includes all set device data including any changes" & _
     " that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net," & _
     " but not from the switch, then that record will not exist in this table."
   End Get
  End Property

#End Region

  ''' <summary>
  ''' Builds the shared version-stamp definition for this class's own table name, so each table gets
  ''' its own stamp column.
  ''' </summary>
  Protected Overrides Function CreateVersionStampField() As DBField
   Return Definition.General.VersionStamp.CreateField(TableName)
  End Function

 End Class

 Partial Public MustInherit Class SetFeatureGroupBase
     Implements IClsDatabaseSchema
     Implements IClsDataDefinition
     Implements IClsBetaSchema

  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
   Dim ThisMetaProperties As New MetaSchemaProperties
   ThisMetaProperties.ActionClass.Add("Switch")
   Return ThisMetaProperties
  End Function

  Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
   Get
    Return "SetDevice"
   End Get
  End Property

  ''' <summary>
  ''' The group table has a single column, GUID, and unlike the other two classes it adds no version
  ''' stamp.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
   m_DbFields = New DBFieldCollection

   m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))

   Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
   Get
    If m_DbFields Is Nothing Then
     m_DbFields = GetFields()
    End If
    Return m_DbFields
   End Get
  End Property

  ''' <summary>
  ''' Makes GUID unique, which is the column other tables reference through RelateToGUID.
  ''' </summary>
  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
   Dim dtSet As DataTable

   dtSet = dsNew.Tables(Me.TableName)

   ADOMod.CreateUNIQUEConstraint(dtSet, New String() {Me.Fn(Fields.GUID)})

  End Sub

  ''' <summary>
  ''' Left empty because this table holds no reference columns; the button-feature and set tables
  ''' point at it instead.
  ''' </summary>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

  End Sub

#Region "Create Indexes"
  ''' <summary>
  ''' Adds no indexes, since GUID is the table's only column and CreateTableConstraints already
  ''' makes it unique.
  ''' </summary>
  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub

#End Region

  ''' <summary>
  ''' Both this and DBFieldItemButtonFeature take the same Fields enum and return the same field.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItemCommon(ByVal WhichField As Fields) As DBField
   Get

    Return DBFields.Item(WhichField.ToString)
   End Get
  End Property

  Public ReadOnly Property DBFieldItemButtonFeature(ByVal WhichField As Fields) As DBField
   Get
    Return DBFields.Item(WhichField.ToString)
   End Get
  End Property

  ''' <summary>
  ''' Returns the enum name itself rather than a PermName, so it never reads DBFields. For example,
  ''' Fn(Fields.GUID, True) gives TableName &amp; ".GUID".
  ''' </summary>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
   Get
    Dim RetVal As String

    RetVal = WhichField.ToString
    If IncludeTableInName = True Then
     RetVal = TableName & "." & RetVal
    End If

    Return RetVal
   End Get
  End Property

  Public ReadOnly Property VisibleToUser() As Boolean
   Get
    Return True
   End Get
  End Property

  ''' <summary>
  ''' Links the calling table's column to this group's GUID. SetMainBase and SetButtonFeatureBase
  ''' both reach it through their feature-group schema properties.
  ''' </summary>
  Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
   ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
  End Sub

     Public Enum Fields
         GUID
     End Enum
     Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
     Public MustOverride ReadOnly Property Description() As String
 End Class

 Partial Public Class SetFeatureGroupProposed

  Inherits SetFeatureGroupBase

#Region "Definitions"

  ''' <summary>
  ''' Returns TblName for the Proposed feature-group table.
  ''' </summary>
  Public Overrides ReadOnly Property TableName() As String
   Get
    Return TblName
   End Get
  End Property

  Public Overrides ReadOnly Property Description() As String
   Get
    ' No space is added between "features." and "Includes", so the two sentences run together in
    ' the description.
    Return "Provides a group that features can be added to for a button.  " & _
           "This allows half-taps to have different buttons on different sets " & _
           "to be pointed to the same group of features." & _
     "Includes all set device data including any changes" & _
     " that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net," & _
     " but not from the switch, then that record will not exist in this table."
   End Get
  End Property

#End Region

 End Class
 Partial Public MustInherit Class SetButtonFeatureBase
  Inherits SetFeatureBase
  Implements IClsDatabaseSchema
  Implements IClsDataDefinition
  Implements IClsBetaSchema

  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
   Dim ThisMetaProperties As New MetaSchemaProperties
   ThisMetaProperties.ActionClass.Add("Switch")
   Return ThisMetaProperties
  End Function

  Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
   Get
    Return "SetDevice"
   End Get
  End Property

  ''' <summary>
  ''' Field names come from two enums: CommonFields for the shared columns and ButtonFeatureFields
  ''' for the group link. Like SetMainBase, it finishes with the subclass's version stamp.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection

   m_DbFields = New DBFieldCollection

   m_DbFields.Add(New DBField(TableName, CommonFields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, ButtonFeatureFields.SetButtonFeatureGroupGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Identifies the Set.", False, Nothing, False, Nothing, Nothing))
   m_DbFields.Add(New DBField(TableName, CommonFields.SwitchFeatureCodeGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Identifies the feature, specific to the switch.", False, Nothing, False, Nothing, Nothing))
   ' A string column passed a size of 0, unlike the sized strings in SetMainBase, and holds the
   ' text sent to the switch.
   m_DbFields.Add(New DBField(TableName, CommonFields.Switch_Feature_Text.ToString, False, GetType(String), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "The full feature text that gets sent to the switch for this feature.", False, Nothing, False, Nothing, Nothing))

   m_DbFields.Add(New DBField(TableName, CommonFields.Switch_Install_Status.ToString, True, GetType(Byte), 0, DbFieldDefault.AutoCreate, Nothing, Nothing, DBField.SqlAggregateType.None, "Indicates the install status of this part of a set device in the switch.", False, _
      New DBField.DropdownManagerClass(GetType(SetDeviceDeclaration.SwitchInstallStatus)), False, Nothing, Nothing))

   m_DbFields.Add(CreateVersionStampField)

   Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
   Get
    If m_DbFields Is Nothing Then
     m_DbFields = GetFields()
    End If
    Return m_DbFields
   End Get
  End Property

  ''' <summary>
  ''' Two unique constraints: GUID on its own, and the pair of group GUID and feature code GUID. A
  ''' second row with the same group and the same feature code violates the second constraint, so
  ''' each feature appears at most once per group.
  ''' </summary>
  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
   ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.FnCommon(CommonFields.GUID)})
   ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.FnButtonFeature(ButtonFeatureFields.SetButtonFeatureGroupGUID), Me.FnCommon(CommonFields.SwitchFeatureCodeGUID)})
  End Sub

  ''' <summary>
  ''' The group link goes through SchemaButtonFeatureGroupBase, which the Proposed constructor sets.
  ''' The feature-code link goes through SwitchFeatureCode. Neither cascades.
  ''' </summary>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

   SchemaButtonFeatureGroupBase.RelateToGUID(dsNew, Me.TableName, FnButtonFeature(ButtonFeatureFields.SetButtonFeatureGroupGUID), Rule.None, Rule.None)

   SwitchFeatureCode.RelateToCodeGUID(dsNew, Me.TableName, FnCommon(CommonFields.SwitchFeatureCodeGUID), Rule.None, Rule.None)
  End Sub

#Region "Create Indexes"

  ''' <summary>
  ''' Indexes each half of the composite key separately, so either column can be searched on its
  ''' own.
  ''' </summary>
  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
   ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {FnButtonFeature(ButtonFeatureFields.SetButtonFeatureGroupGUID)})
   ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {FnCommon(CommonFields.SwitchFeatureCodeGUID)})
  End Sub

#End Region

  ''' <summary>
  ''' Fields are looked up by enum name across two enums. A CommonFields member and a
  ''' ButtonFeatureFields member with the same name would resolve to the same column.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItemCommon(ByVal WhichField As CommonFields) As DBField
   Get

    Return DBFields.Item(WhichField.ToString)
   End Get
  End Property

  Public ReadOnly Property DBFieldItemButtonFeature(ByVal WhichField As ButtonFeatureFields) As DBField
   Get
    Return DBFields.Item(WhichField.ToString)
   End Get
  End Property

  ''' <summary>
  ''' Like FnButtonFeature, returns the bare enum name with an optional table prefix, never the
  ''' PermName.
  ''' </summary>
  Public ReadOnly Property FnCommon(ByVal WhichField As CommonFields, Optional ByVal IncludeTableInName As Boolean = False) As String
   Get
    Dim RetVal As String

    RetVal = WhichField.ToString
    If IncludeTableInName = True Then
     RetVal = TableName & "." & RetVal
    End If

    Return RetVal
   End Get
  End Property

  Public ReadOnly Property FnButtonFeature(ByVal whichField As ButtonFeatureFields, Optional ByVal IncludeTableInName As Boolean = False) As String
   Get
    Dim RetVal As String

    RetVal = whichField.ToString
    If IncludeTableInName = True Then
     RetVal = TableName & "." & RetVal
    End If

    Return RetVal
   End Get
  End Property


  Public ReadOnly Property VisibleToUser() As Boolean
   Get
    Return True
   End Get
  End Property

  ''' <summary>
  ''' Lets other tables reference this table's GUID. It names the column through
  ''' SetFeatureBase.CommonFields.GUID.
  ''' </summary>
  Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
   ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Me.TableName, p_GUIDFieldToRelate, FnCommon(SetFeatureBase.CommonFields.GUID), DeleteRule, "", UpdateRule)
  End Sub

 End Class

 Partial Public Class SetButtonFeatureProposed
  Inherits SetButtonFeatureBase

#Region "Class Initializations"
  ''' <summary>
  ''' Sets up the group schema used by CreateForeignKeyConstraints. Without this line,
  ''' SchemaButtonFeatureGroupBase would return Nothing and the group foreign key could not be
  ''' created.
  ''' </summary>
  Public Sub New()
   m_schButton = New SetFeatureGroupProposed
  End Sub

#End Region

  Public Overrides ReadOnly Property SchemaButtonFeatureGroupBase As SetFeatureGroupBase
   Get
    Return m_schButton
   End Get
  End Property

#Region "Definitions"

  Public Overrides ReadOnly Property TableName() As String
   Get
    Return TblName
   End Get
  End Property

  Public Overrides ReadOnly Property Description() As String
   Get
    ' Same caveat as the other Proposed tables: rows deleted here but not yet removed from the
    ' switch are absent.
    Return "Features related to a Set Button.  " & _
     "Includes all set device data including any changes" & _
     " that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net," & _
     " but not from the switch, then that record will not exist in this table."
   End Get
  End Property

#End Region

  ''' <summary>
  ''' Same version-stamp builder as SetMainProposed, keyed by this table's name.
  ''' </summary>
  Protected Overrides Function CreateVersionStampField() As DBField
   Return Definition.General.VersionStamp.CreateField(TableName)
  End Function

 End Class

End Namespace
