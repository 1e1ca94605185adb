' Defines the DataSet schemas of six tables: switch associations, alternate number ranges and
' their listings for number plans, system-wide and per-user display customizations, and profile
' display groups. Each class builds its column list on the first read of DBFields and caches it in
' m_DbFields, so it is built once per instance. Its Fields enum doubles as the set of keys into
' that list, because every column is registered under the enum member's name. The constraint and
' index methods look up their table in the supplied DataSet by TableName, so the table must
' already be there. Foreign keys are made through helpers on the parent classes, which also supply
' relationship metadata for some columns. The two display-customization classes share
' BaseDisplayCustomization and differ mainly in the extra user column and the keys built on it.
Option Explicit On

Imports Unique.Meta.DBSchema
Imports Unique.UTILITIES
Imports Unique.Utilities.InfragisticsHelpers
Imports Unique.CAIRS.Common.Schema.Interfaces

Namespace Schema


    Partial Public Class NumberPlanSwitchAssociation
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSwitchAssociationSchema

#Region " Table Definition - Begin "

#Region " DBField Properties"

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and tags it with the single action class
        ''' "Switch"; the two alternate-range tables below use the same tag, while
        ''' ProfileDisplayGroup uses "SystemSettings".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnProperties As New MetaSchemaProperties()
            returnProperties.ActionClass.Add("Switch")
            Return returnProperties
        End Function

        ''' <summary>
        ''' One property serves both the data-definition table-or-view name and the
        ''' switch-association interface's TableName, so both kinds of caller see the same TblName
        ''' value.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSwitchAssociationSchema.TableName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Looks the field up by the enum member's name. This works only because GetFields
        ''' registers every column under Fields.X.ToString(), so an enum member with no matching
        ''' entry in GetFields has nothing to find.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Built lazily: the first read runs GetFields and caches the result in m_DbFields. Every
        ''' later read on the same instance returns that same collection, so any change made to it
        ''' lasts for the life of the instance.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName rather than the enum name, so the first call builds the
        ''' field collection. With IncludeTableInName the result is TableName, a dot and the
        ''' PermName, with no quoting or brackets added.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String
                str = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then str = Me.TableName & "." & str
                Return str
            End Get
        End Property


        ''' <summary>
        ''' The field side is always table-qualified. Value is appended exactly as given after Operator,
        ''' so the caller must pass it already quoted or as another qualified column.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Example: SQLJoin(Fields.SwitchGUID, " = ", "OtherTable.GUID") gives the qualified
            ' SwitchGUID column followed by " = OtherTable.GUID". No spaces are inserted, so the
            ' operator must carry its own.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Assigns m_DbFields itself as well as returning it, so the assignment in the DBFields
        ''' getter stores the same object. Column order is GUID, NumberPlanGUID, SwitchGUID,
        ''' Dial_Length_In_Switch, the same as the enum.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.RuntimeOnly))
            ' Passing NumberPlanMain.GUIDRelationship() only attaches relationship metadata to the
            ' column. The DataSet foreign key is created separately in
            ' CreateForeignKeyConstraints, so both must be kept pointing at the same parent.
            m_DbFields.Add(New DBField(Me.TableName, Fields.NumberPlanGUID.ToString(), True, GetType(Guid), 0, , NumberPlanMain.GUIDRelationship()))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchGUID.ToString(), True, GetType(Guid), 0, ,
                                       Switch.GUIDRelationship(Nothing),,,
                                       "Identifies the Switch for the Association with the Dial Plan."))
            ' The only column in this table with False as its third constructor argument and the
            ' only one that is not a GUID. It is stored as a Byte, so its values lie between 0 and
            ' 255.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Dial_Length_In_Switch.ToString(), False, GetType(Byte), 0, ,,,,
                                       "Determines the length of the recorded numbers to use when sending to switch or comparing data from switch."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' The number-plan link passes Rule.Cascade, so removing a plan takes its switch
        ''' associations with it. The switch link passes Rule.None for both rules, so changes to a
        ''' switch do not cascade into these rows. The parent key columns come from the
        ''' NumberPlanMain and Switch helpers.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Call NumberPlanMain.RelateToDialPlanGuid(dsNew, TableName, Fn(Fields.NumberPlanGUID, False), Rule.Cascade)
            Call Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID, False), Rule.None, Rule.None)
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is unique on its own. The second constraint makes the NumberPlanGUID and
            ' SwitchGUID pair unique, so one plan can be associated with one switch at most once.
            ' dsNew must already hold a table named TableName.
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID, False))
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.NumberPlanGUID, False), Fn(Fields.SwitchGUID, False))
        End Sub

        ''' <summary>
        ''' No indexes are added for this table; the unique constraints and foreign keys are its
        ''' only keys.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub


        ''' <summary>
        ''' Returns the enum name, not the PermName that Fn returns; the two agree only while
        ''' columns are registered under their enum names. Through the switch-association interface,
        ''' NumberPlanGUID is the record side and SwitchGUID the switch side.
        ''' </summary>
        Public ReadOnly Property RecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSwitchAssociationSchema.RecordGuidFieldName
            Get
                Return Fields.NumberPlanGUID.ToString
            End Get
        End Property
        Public ReadOnly Property SwitchGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSwitchAssociationSchema.SwitchGuidFieldName
            Get
                Return Fields.SwitchGUID.ToString
            End Get
        End Property

        ''' <summary>
        ''' Constant False, unlike the two alternate-range tables below, which both return True.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                'This table is hidden from the user
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Establishes the relationship between the Number Plan and the Switch related to the Number Plan."
            End Get
        End Property

#End Region

#Region " Enumerations "

        Public Enum Fields
            GUID
            NumberPlanGUID
            SwitchGUID
            Dial_Length_In_Switch
        End Enum
#End Region

#End Region

    End Class

#Region " UI Class Wrapper "
#End Region

#Region " Helper Class "
#End Region


    Partial Public Class NumberPlanAlternateRange
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region " Table Definition - Begin "

#Region "DBField Properties"

        ''' <summary>
        ''' Same constant tag as the switch-association table: a new MetaSchemaProperties carrying
        ''' the "Switch" action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnProperties As New MetaSchemaProperties()
            returnProperties.ActionClass.Add("Switch")
            Return returnProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Unlike the switch-association table, NumberPlanGUID here gets a description but no
        ''' relationship object. Its link to the number plan exists only as the DataSet foreign key
        ''' built in CreateForeignKeyConstraints.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.RuntimeOnly))
            m_DbFields.Add(New DBField(Me.TableName, NumberPlanAlternateRange.Fields.NumberPlanGUID.ToString(), True, GetType(Guid), 0, , , , , "The number plan that this alternate range relates to."))
            ' Range names are limited to 50 characters. Because of the composite constraint below,
            ' a name needs to be unique only within one number plan.
            m_DbFields.Add(New DBField(Me.TableName, NumberPlanAlternateRange.Fields.Alternate_Number_Range_Name.ToString(), True, GetType(String), 50, , , , , "The prefix for every alternate number in this group."))
            m_DbFields.Add(New DBField(Me.TableName, NumberPlanAlternateRange.Fields.Alternate_Number_Prefix.ToString(), True, GetType(String), 0, , , , , "Numbers with which to start the alternate directory number."))
            ' Stored as a Byte. By its description, a prefix of 312 with a suffix count of 4 turns
            ' directory number 5551234 into 3121234; that combining is not done in this class.
            m_DbFields.Add(New DBField(Me.TableName, NumberPlanAlternateRange.Fields.Directory_Number_Suffix_Digit_Count.ToString(), True, GetType(Byte), 0, , , , , "Number of digits to get from the end of the original directory number.  The final alternate number will include the Alternate Number Prefix combined with the suffix digits from the original number."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Same build-once cache as the switch-association class; GetFields also writes m_DbFields
        ''' directly.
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
            ' GUID is unique alone, and the NumberPlanGUID plus Alternate_Number_Range_Name pair
            ' is unique. So two plans may reuse a range name, but one plan may not hold the same
            ' name twice.
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(NumberPlanAlternateRange.Fields.GUID, False))
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(NumberPlanAlternateRange.Fields.NumberPlanGUID, False), Me.Fn(NumberPlanAlternateRange.Fields.Alternate_Number_Range_Name, False))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' A single foreign key to the number plan with Rule.Cascade, so removing a plan takes
            ' its alternate ranges with it. Listings that point at a range are covered by the
            ' Rule.None key in NumberPlanAlternateRangeListing, not by a cascade.
            Call NumberPlanMain.RelateToDialPlanGuid(dsNew, TableName, Me.Fn(NumberPlanAlternateRange.Fields.NumberPlanGUID, False), Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As NumberPlanAlternateRange.Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Unlike the switch-association Fn, this returns the enum member name directly without
        ''' reading DBFields, so it does not start the lazy build and ignores any PermName. Example:
        ''' Fn(Fields.GUID, True) gives TableName &amp; ".GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As NumberPlanAlternateRange.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String
                str = WhichField.ToString()
                If IncludeTableInName Then str = Me.TableName & "." & str
                Return str
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "When all listings in a number plan have an alternate listing, this table keeps track of the pattern that those listings follow.  " &
                       "These alternate listings can be used to import vendor media data.  Some examples might include the DSN number or the commercial number."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

#Region "Enumerations"

        Public Enum Fields
            GUID
            NumberPlanGUID
            Alternate_Number_Range_Name
            Alternate_Number_Prefix
            Directory_Number_Suffix_Digit_Count
        End Enum

        ''' <summary>
        ''' Creates a throwaway instance only to read this table's name and GUID column. It then
        ''' asks ADOMod for a foreign key from p_TableToRelate.p_GUIDFieldToRelate to that GUID,
        ''' with an empty string in the argument between DeleteRule and UpdateRule.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim tbl As New NumberPlanAlternateRange()
            Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_GUIDFieldToRelate, tbl.Fn(NumberPlanAlternateRange.Fields.GUID, False), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Also builds a new instance on each call. The relationship pairs the GUID key column with
        ''' Alternate_Number_Range_Name as its second column name.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            Dim tbl As New NumberPlanAlternateRange()
            'No filters need to be applied
            Return New DBField.SchemaRelationship(tbl, Fields.GUID.ToString(), Fields.Alternate_Number_Range_Name.ToString())
        End Function

#End Region

#End Region

    End Class

    Partial Public Class NumberPlanAlternateRangeListing
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region " Table Definition - Begin "

#Region " DBField Properties"

        ''' <summary>
        ''' Another table tagged "Switch", with the properties built anew on every call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnProperties As New MetaSchemaProperties()
            returnProperties.ActionClass.Add("Switch")
            Return returnProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Column order is GUID, Alternate_Listing_Directory_Number, NumberPlanAlternateRangeGUID,
        ''' NumberPlanListingGUID. Only the last carries relationship metadata. It is added with
        ''' AddItem rather than Add because the returned DBField is needed to set
        ''' UseSimpleDropdownInClient.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.RuntimeOnly))
            ' Directory numbers are strings of up to 40 characters. The unique constraint below
            ' makes each one unique across the whole table, not just within its range.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Alternate_Listing_Directory_Number.ToString(), True, GetType(String), 40, , , , , "The alternate directory number."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.NumberPlanAlternateRangeGUID.ToString(), True, GetType(Guid), 0, , , , , "Relates to the alternate number range that this listing is a part of."))
            Dim field As DBField
            field = m_DbFields.AddItem(New DBField(Me.TableName, Fields.NumberPlanListingGUID.ToString(), True, GetType(Guid), 0, ,
                                       NumberPlanListing.GUIDRelationship(Nothing),,,
                                       "Relates to the directory number listing in the original number plan."))
            field.UseSimpleDropdownInClient = True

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
        ''' The second constraint is on Alternate_Listing_Directory_Number alone, so the same
        ''' alternate number cannot appear in two ranges or two plans.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(NumberPlanAlternateRangeListing.Fields.GUID, False))
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(NumberPlanAlternateRangeListing.Fields.Alternate_Listing_Directory_Number, False))
        End Sub

        ''' <summary>
        ''' The range link passes Rule.None for delete and update, so a range does not cascade into
        ''' its listings. The link to the original NumberPlanListing row cascades both, so removing
        ''' or rekeying that listing takes its alternate listing with it.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Call NumberPlanAlternateRange.RelateToGUID(dsNew, TableName, Me.Fn(NumberPlanAlternateRangeListing.Fields.NumberPlanAlternateRangeGUID, False), Rule.None, Rule.None)
            Call NumberPlanListing.RelateToGuid(dsNew, TableName, Me.Fn(NumberPlanAlternateRangeListing.Fields.NumberPlanListingGUID, False), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Returns the enum name without reading DBFields, the same as NumberPlanAlternateRange.Fn.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String
                str = WhichField.ToString()
                If IncludeTableInName Then str = Me.TableName & "." & str
                Return str
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Individual alternate number listings within an alternate number range."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

#Region " Enumerations "

        Public Enum Fields
            GUID
            Alternate_Listing_Directory_Number
            NumberPlanAlternateRangeGUID
            NumberPlanListingGUID
        End Enum

#End Region

#End Region

    End Class



    Partial Public Class DisplayCustomization
        Inherits BaseDisplayCustomization
        Implements IClsDatabaseSchema

#Region " Class Definition - Begin "

#Region " DBField Properties"

        ''' <summary>
        ''' NotOverridable fixes TblName as the table name for any class derived from this one.
        ''' </summary>
        Public NotOverridable Overrides ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' True here and False in UserDisplayCustomization; of the two Description strings, only
        ''' this table's mentions read-only fields.
        ''' </summary>
        Public NotOverridable Overrides ReadOnly Property HasReadOnlyField() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Caches the result of GetFields on the first read; later reads return the same
        ''' collection.
        ''' </summary>
        Public NotOverridable Overrides ReadOnly Property DBFields() As DBFieldCollection
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property


        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'No FK necessary
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' One row per combination of DisplayKey, Table_Name and Field_Name, so each field of
            ' each table can be customized once per display, for all users.
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(BaseDisplayCustomization.Fields.DisplayKey, False), Me.Fn(BaseDisplayCustomization.Fields.Table_Name, False), Me.Fn(BaseDisplayCustomization.Fields.Field_Name, False))
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique index on DisplayKey then Position. Many fields share one display key, and
            ' nothing here makes positions distinct.
            Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(BaseDisplayCustomization.Fields.DisplayKey, False), Me.Fn(BaseDisplayCustomization.Fields.Position, False))
        End Sub

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                'This table is not viewed by the user
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides the capability for system administrators to customize which fields are visible or read-only and what order those fields appear in for all users throughout most of cairs.net"
            End Get
        End Property

#End Region
#End Region

    End Class
    Partial Public Class UserDisplayCustomization
        Inherits BaseDisplayCustomization
        Implements IClsDatabaseSchema

#Region " Table Definition - Begin "

#Region " DBField Properties"

        Public NotOverridable Overrides ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        'Additional fields for this Table
        Public Enum AdditionalFields
            ''' <summary>
            ''' GetFields inserts this as the first column, ahead of every inherited column.
            ''' </summary>
            UserGUID
            ''' <summary>The display category of the field (empty for none); the client saves it blank.</summary>
            DisplayCategory
        End Enum

        ''' <summary>
        ''' Default property keyed by the additional enum. It resolves through DBFields by enum
        ''' name, so it finds the UserGUID and DisplayCategory columns that GetFields adds.
        ''' </summary>
        Default Public ReadOnly Property AdditionalDBFieldItem(ByVal WhichField As AdditionalFields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString())
            End Get
        End Property
        ''' <summary>
        ''' Always the bare enum name. It has no table-qualifying option and does not read PermName.
        ''' </summary>
        Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Public NotOverridable Overrides ReadOnly Property HasReadOnlyField() As Boolean
            Get
                Return False
            End Get
        End Property

        Public NotOverridable Overrides ReadOnly Property DBFields() As DBFieldCollection
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Starts from the base class's column list and adds two columns. UserGUID goes to index 0,
        ''' so it comes before every inherited column, and DisplayCategory is appended last. Because
        ''' DBFields caches the result, this runs once per instance through that property.
        ''' </summary>
        Protected Overrides Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = MyBase.GetFields()      'Base Fields

            'Add table Specific Fields
            m_DbFields.Insert(0, New DBField(Me.TableName, AdditionalFields.UserGUID.ToString(), True, GetType(Guid), 0))
            ' DisplayCategory holds up to 100 characters. Of the two added columns, it is the only
            ' one with False as its third constructor argument.
            m_DbFields.Add(New DBField(Me.TableName, AdditionalFields.DisplayCategory.ToString(), False, GetType(String), 100))

            Return m_DbFields
        End Function

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'No FK necessary
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Adds UserGUID to the DisplayKey, Table_Name and Field_Name key of the system-wide
            ' table. Each user gets at most one customization per field per display, and different
            ' users can customize the same field separately.
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(BaseDisplayCustomization.Fields.DisplayKey, False), Me.Fn(BaseDisplayCustomization.Fields.Table_Name, False), Me.Fn(BaseDisplayCustomization.Fields.Field_Name, False), Me.FnAdditional(AdditionalFields.UserGUID))
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' UserGUID comes last in the unique key, so this separate index is the only one that
            ' starts with it. The DisplayKey/Position index matches the one on
            ' DisplayCustomization.
            Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.FnAdditional(AdditionalFields.UserGUID))
            Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(BaseDisplayCustomization.Fields.DisplayKey, False), Me.Fn(BaseDisplayCustomization.Fields.Position, False))
        End Sub


        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                'This table is not viewed by the user
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides the capability for a user to customize which fields are visible and what order those fields appear in throughout most of cairs.net"
            End Get
        End Property

#End Region

#End Region

    End Class

    Partial Public Class ProfileDisplayGroup
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region " Table Definition - Begin "

#Region " DBField Properties"

        ''' <summary>
        ''' Tagged "SystemSettings" instead of the "Switch" tag used by the number-plan tables.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnProperties As New MetaSchemaProperties()
            returnProperties.ActionClass.Add("SystemSettings")
            Return returnProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString())
            End Get
        End Property

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Resolves through DBFieldItem to PermName, so, as in NumberPlanSwitchAssociation, the
        ''' first call builds the field list.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String
                str = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then str = Me.TableName & "." & str
                Return str
            End Get
        End Property

        ''' <summary>
        ''' Same concatenation as NumberPlanSwitchAssociation.SQLJoin: qualified column, operator
        ''' and Value with nothing added between them, so Value must already be quoted or be a
        ''' qualified column.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.RuntimeOnly))
            ' ProfileGUID carries Profile.GUIDRelationship() metadata, to match the DataSet
            ' foreign key to Profile created below.
            m_DbFields.Add(New DBField(Me.TableName, Fields.ProfileGUID.ToString(), True, GetType(Guid), 0, , Profile.GUIDRelationship()))
            m_DbFields.Add(New DBField(Me.TableName, Fields.DisplayKey.ToString(), True, GetType(String), 100, , , , , "Allows the Display of Profile information."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Use_Custom_Display.ToString(), True, GetType(Boolean), 0, , , , , "Allows the Use of Custom Display for the Profile Display Group."))
            Return m_DbFields
        End Function

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade for both delete and update, so a profile's display-group rows follow any
            ' removal or rekeying of the profile.
            Call Profile.RelateToProfileGUID(dsNew, TableName, Fn(Fields.ProfileGUID, False), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(ProfileDisplayGroup.Fields.GUID, False))

            ' A profile may have only one row per DisplayKey; the constraint above keeps the row
            ' keys unique on their own.
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(ProfileDisplayGroup.Fields.ProfileGUID, False), Fn(ProfileDisplayGroup.Fields.DisplayKey, False))
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Establishes an Association between Profile and the Display Group."
            End Get
        End Property

#End Region

#Region " Enumerations "

        Public Enum Fields
            GUID
            ProfileGUID
            DisplayKey
            Use_Custom_Display
        End Enum

#End Region

#End Region

    End Class
End Namespace
