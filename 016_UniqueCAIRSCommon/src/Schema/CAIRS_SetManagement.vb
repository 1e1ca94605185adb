' Defines three set-management tables: one that ties a set type to a switch type along with
' protocol, version, expansion-module and model data, and two that list the hard and soft feature
' codes allowed for each such row. Each class builds its field collection on first access to
' DBFields, and Fn turns a Fields value into a column name through that collection. The
' constraint, foreign key and index methods look their table up by TableName in the DataSet passed
' in. Both feature tables reference SetTypeBySwitchType through its shared
' RelateToSetTypeBySwitchTypeGuid with cascade rules, so their rows follow a parent row that is
' deleted or re-keyed.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SetTypeBySwitchType
   Implements IClsDatabaseSchema
   Implements IClsDataDefinition
   Implements IClsChangedSchema

   ''' <summary>
   ''' Returns a new properties object on each call. Because it calls Fn, calling it also builds the
   ''' field collection if it has not been built yet.
   ''' </summary>
   Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim pSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
      With pSchemaProperties
         .ActionClass.Add("SetManagement")
         .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetTypeGUID))
         .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchType))

         Return pSchemaProperties
      End With
   End Function
   Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return TblName
      End Get
   End Property

   ''' <summary>
   ''' Builds a new collection and stores it in m_DbFields before returning it. DBFields calls this
   ''' only while m_DbFields is Nothing, so each instance builds the collection once. Columns are
   ''' found by enum name, so the order of the Add calls need not match the enum order.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
         .Add(New DBField(TableName, Fields.GUID.ToString, False, GetType(Guid)))
         .Add(New DBField(TableName, Fields.SetTypeGUID.ToString, False, GetType(Guid), , , SetType.GUIDRelationship, , , "Identifies the Set Type selected."))
         ' The column holds a Byte that defaults to zero. Its dropdown offers the members of the
         ' switch type enumeration that DropdownManagerForSetTypeBySwitchType wraps.
         Dim pSwitchType As New DBField(TableName, Fields.SwitchType.ToString, False, GetType(Byte), , DbFieldDefault.DefaultZero, , , , , )
         pSwitchType.DropdownManager = DropdownManagerForSetTypeBySwitchType()
         .Add(pSwitchType)
         .Add(New DBField(TableName, Fields.Set_Protocol.ToString, False, GetType(String), 50)) 'v8.6- Field addition to keep track of what protocol (SNMP, TL1) the set was set up with.
         .Add(New DBField(TableName, Fields.Set_Version.ToString, False, GetType(String), 50))   'v8.3 - Field addition to keep track of Set Version for a Switch.
         .Add(New DBField(TableName, Fields.ExpansionModuleGUID.ToString, False, GetType(Guid), , , ExpansionModule.GUIDRelationship, , , "Reference to the expansion module for this switch type by set type.", , New ExpansionModule.DropdownExpansionModule)) 'v8.8
         ' The count defaults to negative one rather than zero. GetChanges also lists this column.
         .Add(New DBField(TableName, Fields.Expansion_Module_Count.ToString, False, GetType(Integer), , DbFieldDefault.DefaultNegativeOne))
         .Add(New DBField(TableName, Fields.SwitchModelGUID.ToString, False, GetType(Guid), , , , , , "Switch model the set type applies to (018 configured set sync looks set types up by it)."))
         .Add(New DBField(TableName, Fields.vb_set_type_name.ToString, False, GetType(String), 50, , , , , "Set type name the virtual button data sets of this row are named after (018 SetTypeBySwitchType)."))


         Return m_DbFields

      End With
   End Function
   ''' <summary>
   ''' Builds the collection lazily, so the first caller of DBFields, Fn or the default property
   ''' pays the construction cost.
   ''' </summary>
   Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
         End If

         Return m_DbFields
      End Get
   End Property
   Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      With dsNew
         ' With the second constraint, a set type can appear at most once per switch type. For
         ' example, two rows with the same SetTypeGUID and SwitchType 3 are rejected, while the
         ' same set type with SwitchType 3 and 4 is allowed.
         ADOMod.CreateUNIQUEConstraint(.Tables(TableName), New String() {Fn(Fields.GUID)})
         ADOMod.CreateUNIQUEConstraint(.Tables(TableName), New String() {Fn(Fields.SetTypeGUID), Fn(Fields.SwitchType)})
      End With
   End Sub
   Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      With dsNew
         ' Cascade on both delete and update: removing or re-keying a set type removes or updates
         ' its rows here. Those changes then cascade into both feature tables.
         SetType.RelateToSetTypeGuid(dsNew, TableName, Fn(Fields.SetTypeGUID), Rule.Cascade, Rule.Cascade)
         ' Deleting an expansion module clears the reference and keeps the row. A change to the
         ' module's key cascades into this column.
         ExpansionModule.RelateToExpansionModule(dsNew, TableName, Fn(Fields.ExpansionModuleGUID), Rule.SetNull, Rule.Cascade) 'v8.7
      End With
   End Sub
   Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      With dsNew
         ' The index leads with SwitchType alone. In the unique pair, SwitchType is only the
         ' second column.
         ADOMod.CreateIndexNonUnique(.Tables(TableName), New String() {Fn(Fields.SwitchType)})
      End With
   End Sub

   ''' <summary>
   ''' Looks a column up by the enum member's name, so every Fields member needs a DBField of the
   ''' same name in GetFields. Fn relies on this lookup through Me(WhichField).
   ''' </summary>
   Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
         Return Me.DBFields(WhichField.ToString)
      End Get
   End Property
   ''' <summary>
   ''' Fn uses these values as array indexes, so they must stay at their default consecutive
   ''' numbering from zero.
   ''' </summary>
   Public Enum Fields
      GUID
      SetTypeGUID
      SwitchType
      Set_Protocol
      Set_Version
      ExpansionModuleGUID
      Expansion_Module_Count
      SwitchModelGUID
      vb_set_type_name
   End Enum
   Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
         ' A Static local in an instance property gets its own copy in each instance, so each
         ' object fills its own cache. The upper bound of count minus one gives one slot per enum
         ' member: nine here.
         Static FullyQualifiedFN(Fields.GetValues(GetType(Fields)).Length - 1) As String
         Static UnQualifiedFN(FullyQualifiedFN.Length - 1) As String
         Dim ReturnValue As String

         If IncludeTableInName Then
            ReturnValue = FullyQualifiedFN(WhichField)
            ' A slot that has not been filled yet is Nothing. The first request for a field reads
            ' PermName and stores the result, and later requests return the cached string.
            If String.IsNullOrEmpty(ReturnValue) Then
               ReturnValue = Me(WhichField).PermName
               ' For example, if TableName is T and PermName is P, the qualified name is T.P.
               ReturnValue = TableName & "." & ReturnValue
               FullyQualifiedFN(WhichField) = ReturnValue
            End If
         Else
            ReturnValue = UnQualifiedFN(WhichField)
            If String.IsNullOrEmpty(ReturnValue) Then
               ReturnValue = Me(WhichField).PermName
               UnQualifiedFN(WhichField) = ReturnValue
            End If
         End If

         Return ReturnValue
      End Get
   End Property
  ''' <summary>
  ''' Joins the parts with no spaces added, so the operator string must carry any spacing. Value
  ''' goes in as given. For example, SwitchType with " = " and "3" gives the qualified SwitchType
  ''' column name followed by " = 3".
  ''' </summary>
  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    Return Fn(WhichField, True) & [Operator] & Value
  End Function
   ''' <summary>
   ''' Other tables call this to point one of their columns at this table's GUID. Both rules default
   ''' to Rule.None when omitted.
   ''' </summary>
   Friend Shared Sub RelateToSetTypeBySwitchTypeGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_SetTypeBySwitchTypeGUIDFieldToRelate As String, Optional ByVal deleteRule As Rule = Rule.None, Optional ByVal updateRule As Rule = Rule.None)
      ' Creates two temporary instances only to read the table name and the GUID column name,
      ' because a Shared method has no instance of its own.
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, New SetTypeBySwitchType().TableName, p_SetTypeBySwitchTypeGUIDFieldToRelate, New SetTypeBySwitchType().Fn(Fields.GUID), deleteRule, "", updateRule)
   End Sub
   Friend Shared Function SetGUIDRelationship() As DBField.SchemaRelationship
      Dim v = New CAIRS.Common.Schema.View.SetNamesBySwitch()
      ' The relationship keys on this table's GUID and shows Set_Type_Name from the
      ' SetNamesBySwitch view.
      Dim pSchemaRelationship = New DBField.SchemaRelationship(v, SetTypeBySwitchType.Fields.GUID.ToString, New String() {v(CAIRS.Common.Schema.View.SetNamesBySwitch.Fields.Set_Type_Name)}) 'v8.4 Needs to map to the name of the set (returned by the view)
      Return pSchemaRelationship
   End Function

   Public ReadOnly Property VisibleToUser() As Boolean
      Get
         Return True
      End Get
   End Property


    Public ReadOnly Property Description() As String
        Get
            Return "Identifies Set Types and establishes the relationship to the Switch."
        End Get
    End Property

   ''' <summary>
   ''' Shared, so code that has no instance of the table can build the same dropdown that GetFields
   ''' attaches to SwitchType.
   ''' </summary>
   Public Shared Function DropdownManagerForSetTypeBySwitchType() As DBField.DropdownManagerClass
      Return New DBField.DropdownManagerClass(GetType(DTO.Table.Switch.SwitchType))
   End Function

   ''' <summary>
   ''' Lists, by column name, the three columns reported as changed. Each item is given the same
   ''' fixed date.
   ''' </summary>
   Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim pListOfChanges As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
      pListOfChanges.Add(New Utility.ChangeSchemaItem(Fields.SwitchType.ToString, New Date(1900, 1, 1)))
      pListOfChanges.Add(New Utility.ChangeSchemaItem(Fields.ExpansionModuleGUID.ToString, New Date(1900, 1, 1)))
      pListOfChanges.Add(New Utility.ChangeSchemaItem(Fields.Expansion_Module_Count.ToString, New Date(1900, 1, 1)))          'Fix a bad default value.
      Return pListOfChanges
   End Function
End Class


Partial Public Class SetTypeGroupAllowedHardFeature
   Implements IClsDatabaseSchema
   Implements IClsDataDefinition

   ''' <summary>
   ''' Only CodeGuid is registered as needed by sync.
   ''' </summary>
   Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim pSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
      With pSchemaProperties
         .ActionClass.Add("SetManagement")
         .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CodeGuid))
         Return pSchemaProperties
      End With
   End Function
   Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return TblName
      End Get
   End Property

   ''' <summary>
   ''' This table has no GUID column of its own. A row is identified by the pair of parent row and
   ''' feature code, which CreateTableConstraints makes unique.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
        ' Holds the GUID of a SetTypeBySwitchType row. This column name is the one handed to
        ' RelateToSetTypeBySwitchTypeGuid.
        .Add(New DBField(TableName, Fields.SetTypeBySwitchGUID.ToString, False, GetType(Guid)))
         .Add(New DBField(TableName, Fields.CodeGuid.ToString, False, GetType(Guid), , , , , , "Identifies the Hard Feature."))
         ' Both flags default to zero, so a new row allows the feature neither as activator nor as
         ' indicator until one is set.
         .Add(New DBField(TableName, Fields.Allow_As_Activator.ToString, False, GetType(Boolean), , DbFieldDefault.DefaultZero, , , , "Allows the Hard Feature to act as an Activator."))
         .Add(New DBField(TableName, Fields.Allow_As_Indicator.ToString, False, GetType(Boolean), , DbFieldDefault.DefaultZero, , , , "Allows the Hard Feature to act as an Indicator."))

         Return m_DbFields
      End With
   End Function
   Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
         End If

         Return m_DbFields
      End Get
   End Property
   Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      With dsNew
        ' Each feature code can appear at most once per SetTypeBySwitchType row.
        ADOMod.CreateUNIQUEConstraint(.Tables(TableName), New String() {Fn(Fields.SetTypeBySwitchGUID), Fn(Fields.CodeGuid)})
      End With
   End Sub
   Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      With dsNew
        ' Deleting or re-keying the parent row removes or updates this table's rows.
        SetTypeBySwitchType.RelateToSetTypeBySwitchTypeGuid(dsNew, TableName, Fn(Fields.SetTypeBySwitchGUID), Rule.Cascade, Rule.Cascade)
        ' Rule.None means a delete or key change on a feature code takes no action on the rows
        ' that reference it.
        SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.CodeGuid), Rule.None, Rule.None)
      End With
   End Sub
   ''' <summary>
   ''' No indexes are created for this table.
   ''' </summary>
   Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      With dsNew
      End With
   End Sub

   Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
         Return Me.DBFields(WhichField.ToString)
      End Get
   End Property
   Public Enum Fields
      SetTypeBySwitchGUID
      CodeGuid
      Allow_As_Activator
      Allow_As_Indicator
   End Enum
   ''' <summary>
   ''' Works the same way as SetTypeBySwitchType.Fn, with four cache slots per array.
   ''' </summary>
   Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
         Static FullyQualifiedFN(Fields.GetValues(GetType(Fields)).Length - 1) As String
         Static UnQualifiedFN(FullyQualifiedFN.Length - 1) As String
         Dim ReturnValue As String

         If IncludeTableInName Then
            ReturnValue = FullyQualifiedFN(WhichField)
            If String.IsNullOrEmpty(ReturnValue) Then
               ReturnValue = Me(WhichField).PermName
               ReturnValue = TableName & "." & ReturnValue
               FullyQualifiedFN(WhichField) = ReturnValue
            End If
         Else
            ReturnValue = UnQualifiedFN(WhichField)
            If String.IsNullOrEmpty(ReturnValue) Then
               ReturnValue = Me(WhichField).PermName
               UnQualifiedFN(WhichField) = ReturnValue
            End If
         End If

         Return ReturnValue
      End Get
   End Property

  ''' <summary>
  ''' Adds no spaces between the parts. The operator string must include any spacing it needs.
  ''' </summary>
  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    Return Fn(WhichField, True) & [Operator] & Value

  End Function

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property Description() As String
    Get
      Return "Identifies the Set Type and defines which Hard Features are allowed for use."
    End Get
  End Property
End Class

Partial Public Class SetTypeGroupAllowedSoftFeature
   Implements IClsDatabaseSchema
   Implements IClsDataDefinition

   ''' <summary>
   ''' Only CodeGuid is registered as needed by sync.
   ''' </summary>
   Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim pSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
      With pSchemaProperties
         .ActionClass.Add("SetManagement")
         .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CodeGuid))
         Return pSchemaProperties
      End With
   End Function
   Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return TblName
      End Get
   End Property

   ''' <summary>
   ''' Uses the same column layout and defaults as the hard feature table. Only the feature-code
   ''' descriptions differ.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      With m_DbFields
    .Add(New DBField(TableName, Fields.SetTypeBySwitchGUID.ToString, False, GetType(Guid)))
         .Add(New DBField(TableName, Fields.CodeGuid.ToString, False, GetType(Guid), , , , , , "Identifies the Soft Feature."))
         .Add(New DBField(TableName, Fields.Allow_As_Activator.ToString, False, GetType(Boolean), , DbFieldDefault.DefaultZero, , , , "Allows the Soft Feature to act as an Activator."))
         .Add(New DBField(TableName, Fields.Allow_As_Indicator.ToString, False, GetType(Boolean), , DbFieldDefault.DefaultZero, , , , "Allows the Soft Feature to act as an Indicator."))

         Return m_DbFields
      End With
   End Function
   Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
         End If

         Return m_DbFields
      End Get
   End Property
   Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      With dsNew
        ' Each soft feature code can appear at most once per SetTypeBySwitchType row.
        ADOMod.CreateUNIQUEConstraint(.Tables(TableName), New String() {Fn(Fields.SetTypeBySwitchGUID), Fn(Fields.CodeGuid)})
      End With
   End Sub
   Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      With dsNew
        ' Cascade ties these rows to their SetTypeBySwitchType parent, just as for hard features.
        SetTypeBySwitchType.RelateToSetTypeBySwitchTypeGuid(dsNew, TableName, Fn(Fields.SetTypeBySwitchGUID), Rule.Cascade, Rule.Cascade)
         ' Rule.None leaves these rows untouched by feature-code deletes and key changes.
         SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.CodeGuid), Rule.None, Rule.None)
      End With
   End Sub
   ''' <summary>
   ''' No indexes are created for this table.
   ''' </summary>
   Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      With dsNew
      End With
   End Sub

   Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
         Return Me.DBFields(WhichField.ToString)
      End Get
   End Property
   Public Enum Fields
      SetTypeBySwitchGUID
      CodeGuid
      Allow_As_Activator
      Allow_As_Indicator
   End Enum
   ''' <summary>
   ''' Caches column names per instance and per enum value, filling each slot on first use.
   ''' </summary>
   Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
         Static FullyQualifiedFN(Fields.GetValues(GetType(Fields)).Length - 1) As String
         Static UnQualifiedFN(FullyQualifiedFN.Length - 1) As String
         Dim ReturnValue As String

         If IncludeTableInName Then
            ReturnValue = FullyQualifiedFN(WhichField)
            If String.IsNullOrEmpty(ReturnValue) Then
               ReturnValue = Me(WhichField).PermName
               ReturnValue = TableName & "." & ReturnValue
               FullyQualifiedFN(WhichField) = ReturnValue
            End If
         Else
            ReturnValue = UnQualifiedFN(WhichField)
            If String.IsNullOrEmpty(ReturnValue) Then
               ReturnValue = Me(WhichField).PermName
               UnQualifiedFN(WhichField) = ReturnValue
            End If
         End If

         Return ReturnValue
      End Get
   End Property

  ''' <summary>
  ''' Concatenates the qualified column name, the operator and the value without adding spaces.
  ''' </summary>
  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    Return Fn(WhichField, True) & [Operator] & Value

  End Function

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

  Public ReadOnly Property Description() As String
    Get
      Return "Identifies the Set Type and defines which Soft Features are allowed."
    End Get
  End Property
End Class
End Namespace
