' Four table schema classes, for zone groups, zone times, rate groups and rates, each describe
' their columns as a lazily built DBFieldCollection keyed by the text of their Fields enum. Each
' one adds unique constraints, foreign keys and non-unique indexes to a DataSet that must already
' hold its table. The two group classes expose GUIDRelationship and RelateToGroupGUID.
' UCE_ZoneTimes and UCE_Rates call these, along with the same pair on UCE_RateTypes, to tie their
' GUID columns to parent tables, both in their field definitions and in the DataSet. Fn turns an
' enum member into a column name, optionally table-qualified, and SQLJoin builds condition text
' from it.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
''' ***********************************************************
''' <summary>
'''		A data table schema class
''' </summary>
''' <remarks>
'''     Written: 9/18/2014 3:58:55 PM by ADONetDesigner
''' </remarks>
''' ***********************************************************
Public Class UCE_ZoneGroups : Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema
    ''' <summary>
    ''' The text of each member is the column name given to its DBField and the key DBFieldItem
    ''' looks up. A member added here therefore needs a matching Add in GetFields, and renaming a
    ''' member renames the column.
    ''' </summary>
    Public Enum Fields
      GUID
      Zone_Group
    End Enum

    ''' <summary>
    ''' Shared by all instances. TableName returns it, so every field definition, constraint,
    ''' foreign key and qualified name built by this class uses this text.
    ''' </summary>
    Public Shared TblName As String = "UCE_ZoneGroups"

    ''' <summary>
    ''' Cache filled on the first DBFields read. Each instance has its own, including the
    ''' short-lived instances the shared methods create.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

#Region " IClsDatabaseSchema Implementation " 
    ''' <summary>
    ''' A new properties object is built on each call, holding the single action class
    ''' "ActiveCalls", so repeated calls never pile up duplicate entries.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p_Props As New Unique.Meta.DBSchema.MetaSchemaProperties

        p_Props.ActionClass.Add("ActiveCalls")

        Return p_Props
    End Function 'GetMetaProperties

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property


    ''' <summary>
    ''' Builds the columns in enum order and also stores them in m_DbFields. DBFields calls it only
    ''' while that cache is empty. GUID has length 0 and a NonEmpty default, while Zone_Group is a
    ''' string of length 30 with a NonNullable default.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NonEmpty, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Zone_Group.ToString, True, GetType(String), 30, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Name of Zone related to zone time schedule.", False, Nothing, False, Nothing, Nothing))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Of the four classes, only this one implements IClsChangedSchema. The list it returns holds
    ''' exactly one rename, from Zone_Name to the text of Fields.Zone_Group.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim p_CustomChanges As New List(Of Utility.ChangeSchemaItem)

        'c.) Change the name of a field (Has to happen BEFORE new column is created...)
        Dim chgName As New Utility.ChangeSchemaItem("Zone_Name", Fields.Zone_Group.ToString, New Date(2009, 6, 23))
        p_CustomChanges.Add(chgName)

        Return p_CustomChanges
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy build: the first read runs GetFields, and every later read returns that same
            ' collection object.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()

            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' dsNew.Tables(TableName) must already exist. GUID and Zone_Group each get a single-column
    ''' unique constraint, so two groups can't share a name; a second row named "North" would be
    ''' rejected.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Zone_Group)})
    End Sub

    ''' <summary>
    ''' Zone groups reference no other table, so this adds no foreign keys, and CreateIndexes adds
    ''' no indexes. The empty bodies only satisfy the interface.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

#Region " Instance Accessibility Methods "

    ''' <summary>
    ''' Default property, so an instance can be indexed directly, as in schema(Fields.GUID). It
    ''' reads through DBFields, so the first use triggers the lazy build.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName, not the enum text. With IncludeTableInName set, a field whose
    ''' PermName is Zone_Group gives "UCE_ZoneGroups.Zone_Group".
    ''' </summary>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim f As String

            f = DBFieldItem(WhichField).PermName

            If IncludeTableInName Then
                f = TableName & "." & f
            End If

            Return f
        End Get
    End Property

#End Region

#Region " Shared Methods "

  ''' <summary>
  ''' Adds a foreign key from p_FieldToRelate in p_TableToRelate to this table's GUID column. A new
  ''' instance is created only to reach TableName and Fn. Delete and update rules default to
  ''' Rule.None.
  ''' </summary>
  Public Shared Sub RelateToGroupGUID(p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, _
        Optional ByVal DeleteRule As Rule = Rule.None, _
        Optional ByVal UpdateRule As Rule = Rule.None _
        )
    Dim tblThis As New UCE_ZoneGroups

    CreateForeignKey(p_dsNew, p_TableToRelate, tblThis.TableName, p_FieldToRelate, tblThis.Fn(Fields.GUID, False), _
      DeleteRule, "", UpdateRule)
End Sub

  ''' <summary>
  ''' Used by UCE_ZoneTimes for its ZoneGroupsGUID field. It names the key column by its enum text
  ''' rather than by PermName, and passes Zone_Group as a one-element column list with False as the
  ''' third argument.
  ''' </summary>
  Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
    ' Create the Relationship Table...
    Dim Schema As New UCE_ZoneGroups

    Dim r As New DBField.SchemaRelationship(Schema, Fields.GUID.ToString, False, New String() {Fields.Zone_Group.ToString})
    Return r
  End Function
#End Region

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' The result is the qualified field, then Operator, then Value exactly as given. Value must
        ' already be a complete SQL operand.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Both this flag and Description return fixed values and read no instance state.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Provides the name of zones related to zone time schedule."
        End Get
    End Property

End Class

''' ***********************************************************
''' <summary>
'''		A data table schema class
''' </summary>
''' <remarks>
'''     Written: 9/18/2014 3:25:18 PM by ADONetDesigner
''' </remarks>
''' ***********************************************************
Public Class UCE_ZoneTimes : Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    ''' <summary>
    ''' The same enum-to-column rule applies here. Each day of the week is its own Boolean column,
    ''' not one combined value.
    ''' </summary>
    Public Enum Fields
      GUID
      ZoneGroupsGUID
      RateTypesGUID
      Start_Time
      End_Time
      Monday
      Tuesday
      Wednesday
      Thursday
      Friday
      Saturday
      Sunday
    End Enum

    Public Shared TblName As String = "UCE_ZoneTimes"

    Private m_DbFields As DBFieldCollection

#Region " IClsDatabaseSchema Implementation " 
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p_Props As New Unique.Meta.DBSchema.MetaSchemaProperties

        p_Props.ActionClass.Add("ActiveCalls")

        Return p_Props
    End Function 'GetMetaProperties

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Every column except GUID uses the NonNullable default. The two GUID references carry
    ''' SchemaRelationship objects from their parent classes, so the field list records the parents
    ''' as well as the foreign keys CreateForeignKeyConstraints adds later.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

    	m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NonEmpty, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
		' Each call to GUIDRelationship constructs a fresh UCE_ZoneGroups instance, so building
		' this list also builds that class's own field collection.
		m_DbFields.Add(New DBField(TableName, Fields.ZoneGroupsGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NonNullable, UCE_ZoneGroups.GUIDRelationship, Nothing, Nothing, "GUID of related Call Pricing Group.", False, Nothing, False, Nothing, Nothing))
		m_DbFields.Add(New DBField(TableName, Fields.RateTypesGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NonNullable, UCE_RateTypes.GUIDRelationship, Nothing, Nothing, "GUID of related Rate Type.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Start_Time.ToString, True, GetType(DateTime), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Start time of this Zone Group and Rate Type.", False, Nothing, False, Nothing, Nothing))
		m_DbFields.Add(New DBField(TableName, Fields.End_Time.ToString, True, GetType(DateTime), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "End time of this Zone Group and Rate Type.", False, Nothing, False, Nothing, Nothing))
		' Going by the field descriptions, a row applies to each day whose flag is True. A
		' weekday-only schedule sets Monday through Friday True and Saturday and Sunday False.
		m_DbFields.Add(New DBField(TableName, Fields.Monday.ToString, True, GetType(Boolean), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Sets if this day of week will relate to this Zone Time.", False, Nothing, False, Nothing, Nothing))
		m_DbFields.Add(New DBField(TableName, Fields.Tuesday.ToString, True, GetType(Boolean), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Sets if this day of week will relate to this Zone Time.", False, Nothing, False, Nothing, Nothing))
		m_DbFields.Add(New DBField(TableName, Fields.Wednesday.ToString, True, GetType(Boolean), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Sets if this day of week will relate to this Zone Time.", False, Nothing, False, Nothing, Nothing))
		m_DbFields.Add(New DBField(TableName, Fields.Thursday.ToString, True, GetType(Boolean), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Sets if this day of week will relate to this Zone Time.", False, Nothing, False, Nothing, Nothing))
		m_DbFields.Add(New DBField(TableName, Fields.Friday.ToString, True, GetType(Boolean), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Sets if this day of week will relate to this Zone Time.", False, Nothing, False, Nothing, Nothing))
		m_DbFields.Add(New DBField(TableName, Fields.Saturday.ToString, True, GetType(Boolean), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Sets if this day of week will relate to this Zone Time.", False, Nothing, False, Nothing, Nothing))
		m_DbFields.Add(New DBField(TableName, Fields.Sunday.ToString, True, GetType(Boolean), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Sets if this day of week will relate to this Zone Time.", False, Nothing, False, Nothing, Nothing))

		Return m_DbFields
	End Function

	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			If m_DbFields Is Nothing Then m_DbFields = GetFields()

			Return m_DbFields
		End Get
	End Property

	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
		' The unique constraint covers the pair, so each zone group and rate type combination gets
		' one row. Group G with type T twice is rejected, while G with T and G with another type
		' are both allowed. Each pair therefore holds a single Start_Time/End_Time range.
		Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ZoneGroupsGUID), Fn(Fields.RateTypesGUID)})
	End Sub

	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' This table and the column's PermName form the child side, and the parent table names
		' come from the called classes. Both rules are None.
		UCE_ZoneGroups.RelateToGroupGUID(dsNew, TableName, Fn(Fields.ZoneGroupsGUID), Rule.None, Rule.None)
		UCE_RateTypes.RelateToGroupGUID(dsNew, TableName, Fn(Fields.RateTypesGUID), Rule.None, Rule.None)
	End Sub

	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		' Each GUID column gets its own non-unique index, in addition to the composite unique
		' constraint, which covers only the pair.
		Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ZoneGroupsGUID)})
		Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.RateTypesGUID)})
	End Sub

#End Region

#Region " Instance Accessibility Methods "

	''' <summary>
	''' Looks up DBFields by the enum text, so an enum member with no matching Add in GetFields has
	''' no field to return.
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			Return DBFields.Item(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' With the table included, a field whose PermName is Start_Time gives
	''' "UCE_ZoneTimes.Start_Time".
	''' </summary>
	Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim f As String

			f = DBFieldItem(WhichField).PermName

			If IncludeTableInName Then
				f = TableName & "." & f
			End If

			Return f
		End Get
	End Property

#End Region

	''' <summary>
	''' No spaces are inserted, so any spacing must come with Operator. SQLJoin(Fields.Monday, " =
	''' ", "1") gives "UCE_ZoneTimes.Monday = 1" when the PermName is Monday.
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
			Return "Provides the schedules based on Zone Group and Rate Type."
		End Get
	End Property

End Class

''' ***********************************************************
''' <summary>
'''		A data table schema class
''' </summary>
''' <remarks>
'''     Written: 9/17/2014 5:45:07 PM by ADONetDesigner
''' </remarks>
''' ***********************************************************
Public Class UCE_RateGroups : Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    ''' <summary>
    ''' Mirrors UCE_ZoneGroups but has no recorded renames, since it doesn't implement
    ''' IClsChangedSchema.
    ''' </summary>
    Public Enum Fields
        GUID
        Rate_Group
    End Enum

    Public Shared TblName As String = "UCE_RateGroups"

    Private m_DbFields As DBFieldCollection

#Region " IClsDatabaseSchema Implementation "
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p_Props As New Unique.Meta.DBSchema.MetaSchemaProperties

        p_Props.ActionClass.Add("ActiveCalls")

        Return p_Props
    End Function 'GetMetaProperties

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property


    ''' <summary>
    ''' The layout matches UCE_ZoneGroups: a GUID key with a NonEmpty default plus a 30-length
    ''' NonNullable name column.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NonEmpty, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))

        m_DbFields.Add(New DBField(TableName, Fields.Rate_Group.ToString, True, GetType(String), 30, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Name of rates related to rate pricing.", False, Nothing, False, Nothing, Nothing))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()

            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' As with zone groups, Rate_Group is unique on its own, so each rate group name appears in
    ''' only one row.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Rate_Group)})
    End Sub

    ''' <summary>
    ''' Rate groups reference no other table, so no foreign keys or indexes are added here.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

#Region " Instance Accessibility Methods "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim f As String

            f = DBFieldItem(WhichField).PermName

            If IncludeTableInName Then
                f = TableName & "." & f
            End If

            Return f
        End Get
    End Property

#End Region

#Region " Shared Methods "

    ''' <summary>
    ''' Points the given child column at UCE_RateGroups.GUID. UCE_Rates.CreateForeignKeyConstraints
    ''' calls it for RateGroupsGUID.
    ''' </summary>
    Public Shared Sub RelateToGroupGUID(p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, _
        Optional ByVal DeleteRule As Rule = Rule.None, _
        Optional ByVal UpdateRule As Rule = Rule.None _
        )
        Dim tblThis As New UCE_RateGroups

        CreateForeignKey(p_dsNew, p_TableToRelate, tblThis.TableName, p_FieldToRelate, tblThis.Fn(Fields.GUID, False), _
          DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Supplies the relationship for UCE_Rates.RateGroupsGUID, naming GUID by its enum text and
    ''' listing Rate_Group.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        ' Create the Relationship Table...
        Dim Schema As New UCE_RateGroups

        Dim r As New DBField.SchemaRelationship(Schema, Fields.GUID.ToString, False, New String() {Fields.Rate_Group.ToString})
        Return r
    End Function

#End Region

    ''' <summary>
    ''' Plain concatenation with no quoting or spacing, so Value must already be valid SQL text.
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
            Return "Provides the name of rates related to rate pricing."
        End Get
    End Property

End Class

''' ***********************************************************
''' <summary>
'''		A data table schema class
''' </summary>
''' <remarks>
'''     Written: 11/6/2009 4:21:31 PM by ADONetDesigner
''' </remarks>
''' ***********************************************************
Public Class UCE_Rates : Implements IClsDatabaseSchema
  Implements IClsDataDefinition
  ''' <summary>
  ''' Each member's text names a column, in the same order that GetFields adds them.
  ''' </summary>
  Public Enum Fields
    GUID
    RateGroupsGUID
    RateTypesGUID
    First_Period
    First_Cost
    Other_Period
    Other_Cost
    ' The date a rate takes effect; 018's UCE_Rates DAO sorts by it. Nullable, session-8 ruling.
    EffectiveFromDate
  End Enum

  Public Shared TblName As String = "UCE_Rates"

  Private m_DbFields As DBFieldCollection

#Region " IClsDatabaseSchema Implementation " 
  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim p_Props As New Unique.Meta.DBSchema.MetaSchemaProperties

    p_Props.ActionClass.Add("ActiveCalls")

    Return p_Props
  End Function 'GetMetaProperties

  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  ''' <summary>
  ''' First_Period and Other_Period are Integer second counts, and the costs are Single, which holds
  ''' about seven significant digits.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NonEmpty, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
    ' This column links to UCE_RateGroups through its GUIDRelationship, and the next one links to
    ' UCE_RateTypes.
    m_DbFields.Add(New DBField(TableName, Fields.RateGroupsGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NonNullable, UCE_RateGroups.GUIDRelationship, Nothing, Nothing, "GUID of related Call Pricing Group.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.RateTypesGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NonNullable, UCE_RateTypes.GUIDRelationship, Nothing, Nothing, "GUID of related Rate Type.", False, Nothing, False, Nothing, Nothing))

    m_DbFields.Add(New DBField(TableName, Fields.First_Period.ToString, True, GetType(Integer), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "First period of call to be priced, in seconds.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.First_Cost.ToString, True, GetType(Single), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Cost of first period.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Other_Period.ToString, True, GetType(Integer), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Subsequent periods of call to be priced, in seconds.", False, Nothing, False, Nothing, Nothing))
    m_DbFields.Add(New DBField(TableName, Fields.Other_Cost.ToString, True, GetType(Single), 0, DbFieldDefault.NonNullable, Nothing, Nothing, Nothing, "Cost of subsequent periods.", False, Nothing, False, Nothing, Nothing))
    ' This is the only field of the four classes with False as its third argument and AllowNull as
    ' its default, so a row may leave it empty.
    m_DbFields.Add(New DBField(TableName, Fields.EffectiveFromDate.ToString, False, GetType(DateTime), 0, DbFieldDefault.AllowNull, Nothing, Nothing, Nothing, "The date the rate takes effect.", False, Nothing, False, Nothing, Nothing))

    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()

      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    ' EffectiveFromDate is not part of this pair, so two rows with the same rate group and rate
    ' type collide even when their dates differ.
    Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.RateGroupsGUID), Fn(Fields.RateTypesGUID)})
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' The rate group side uses UCE_RateGroups and the rate type side uses UCE_RateTypes, both with
    ' Rule.None for delete and update.
    UCE_RateGroups.RelateToGroupGUID(dsNew, TableName, Fn(Fields.RateGroupsGUID), Rule.None, Rule.None)
    UCE_RateTypes.RelateToGroupGUID(dsNew, TableName, Fn(Fields.RateTypesGUID), Rule.None, Rule.None)
  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    ' Each foreign key column is indexed on its own, alongside the composite unique constraint
    ' added in CreateTableConstraints.
    Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.RateGroupsGUID)})
    Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.RateTypesGUID)})
  End Sub

#End Region

#Region " Instance Accessibility Methods "

  ''' <summary>
  ''' Reads through DBFields, so the first use builds the field list, including EffectiveFromDate.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields.Item(WhichField.ToString)
    End Get
  End Property

  ''' <summary>
  ''' With the table included, a field whose PermName is First_Cost gives "UCE_Rates.First_Cost".
  ''' </summary>
  Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Dim f As String

      f = DBFieldItem(WhichField).PermName

      If IncludeTableInName Then
        f = TableName & "." & f
      End If

      Return f
    End Get
  End Property

#End Region

  ''' <summary>
  ''' SQLJoin(Fields.First_Period, "&gt;", "60") gives "UCE_Rates.First_Period&gt;60" when the
  ''' PermName matches the enum text.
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
      Return "Provides the Rates based on Rate Group and Rate Type."
    End Get
  End Property


End Class
End Namespace
