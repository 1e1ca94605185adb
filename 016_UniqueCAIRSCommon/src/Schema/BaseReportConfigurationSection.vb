' Defines the database schema shared by billing report elements as an abstract base class plus a
' billing-specific abstract layer. DBFields builds the column list lazily on first access. The
' base adds the common element columns and then calls the GetFields hook. The billing layer seals
' that hook to add the billing cycle column and then call GetAdditionalFields for concrete tables.
' Constraint and index creation follow the same pattern: the base works on the table named by
' TableName, then calls a hook that the billing layer fills with billing cycle relations.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.ADOMod
Imports System.Data

Namespace Schema
  ''' <summary>
  ''' Contains fields that are common between the header and the rest of the report.
  ''' </summary>
  Partial Public MustInherit Class BaseReportConfigurationSection
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Tags the schema with one action class name; a new properties object is built on each call.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim p As New MetaSchemaProperties
      p.ActionClass.Add("BillingReportConfiguration")
      Return p
    End Function

    ''' <summary>
    ''' Records one rename, so an existing column named BillingReportGUID is treated as the
    ''' ReportConfigurationGUID column.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim cur As New List(Of Utility.ChangeSchemaItem)
      cur.Add(Utility.ChangeSchemaItem.RenamedField("BillingReportGUID", BaseFields.ReportConfigurationGUID.ToString, #6/3/2011#))
      Return cur
    End Function

#Region "Table connection"


    ''' <summary>
    ''' Builds the column list in a fixed order: the common element columns first, then whatever the
    ''' derived class appends through GetFields. Column names come from BaseFields member names, so
    ''' renaming an enum member renames the column. Element_Type, Element_Data_Field,
    ''' Text_And_Data_Output_Option and Font_Style carry dropdown managers that offer their stored
    ''' numbers as choices.
    ''' </summary>
    Private Function GetFieldsBase() As DBFieldCollection
      Dim f As New DBFieldCollection
      f.Add(New DBField(TableName, BaseFields.GUID.ToString, True, GetType(Guid)))
      f.Add(New DBField(TableName, BaseFields.ReportConfigurationGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "Reference to the billing report configuration that this heading relates to.", False))
      f.Add(New DBField(TableName, BaseFields.Position.ToString, True, GetType(Integer), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "The position in the heading relative to the other headings.", False))
      f.Add(New DBField(TableName, BaseFields.Element_Type.ToString, True, GetType(Short), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "Determines which type of report element to include with this record.", False, DropdownManagerForElementType))
      f.Add(New DBField(TableName, BaseFields.Element_Data_Field.ToString, False, GetType(Short), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "If the element type is a data field, then this is the data field that will be populated for this element.", False, DropdownManagerForElementDataField))
      f.Add(New DBField(TableName, BaseFields.Text.ToString, False, GetType(String), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "The text that is associated with this element.", False))
      f.Add(New DBField(TableName, BaseFields.Text_And_Data_Output_Option.ToString, True, GetType(Byte), 0, DbFieldDefault.Customized_Default, Nothing, Nothing, Nothing, _
                        "If True and the next element is text or a data field, then the next group of text will continue on the same line.", False, DropdownManagerForTextAndDataOutputOption))
      f.Add(New DBField(TableName, BaseFields.Font_Name.ToString, False, GetType(String), 250, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "For a text element, a font can optionally be provided.  Otherwise, the default font will be used.", False))
      f.Add(New DBField(TableName, BaseFields.Font_Size.ToString, False, GetType(Single), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "For a text element, a font size can optionally be provided.  Otherwise, the default font size will be used.", False))
      ' Font_Style is stored as an Integer and offered as a dropdown of the
      ' System.Drawing.FontStyle enum values.
      Dim FontStyleManager As New DBField.DropdownManagerClass(GetType(Drawing.FontStyle))

      f.Add(New DBField(TableName, BaseFields.Font_Style.ToString, False, GetType(Integer), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "For a text element, a font style can optionally be provided.  Otherwise, the default font style will be used.", False, FontStyleManager))
      f.Add(New DBField(TableName, BaseFields.Begin_Include_Date.ToString, False, GetType(Date), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "The date to begin including the report element.  If not specified, the element will be included until the end date, if any.", False))
      f.Add(New DBField(TableName, BaseFields.End_Include_Date.ToString, False, GetType(Date), 0, DbFieldDefault.No_Default, Nothing, Nothing, Nothing, _
                        "The date to stop including the report element.  If not specified, the element will be included starting on the begin date, if any.", False))
      ' Runs after the base columns are added, so derived fields always follow them; in the
      ' billing layer this appends IncludeForBillingCycleGUID and then any additional fields.
      GetFields(f)
      Return f
    End Function

    ''' <summary>
    ''' Returns a new manager on each call, listing the TextAndDataOutputOption enum from the DTO
    ''' layer.
    ''' </summary>
    Public Function DropdownManagerForTextAndDataOutputOption() As DBField.DropdownManagerClass
      Return New DBField.DropdownManagerClass(GetType(Global.Unique.DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption))
    End Function

    ''' <summary>
    ''' Each concrete table supplies its own element type enum here, while the billing layer below
    ''' supplies the data field list.
    ''' </summary>
    Public MustOverride Function DropdownManagerForElementType() As DBField.DropdownManagerClass
    Public MustOverride Function DropdownManagerForElementDataField() As DBField.DropdownManagerClass


    ''' <summary>
    ''' Used by the billing layer's IncludeForBillingCycleGUID column to list billing cycles
    ''' filtered by account type.
    ''' </summary>
    Public Function DropdownManagerForBillingCyclePlan() As BillingCyclePlan.DropdownManagerBillCyclePlanByAccountType
      Return New BillingCyclePlan.DropdownManagerBillCyclePlanByAccountType()
    End Function
    ''' <summary>
    ''' Allows derived classes to add more fields.
    ''' </summary>
    Protected MustOverride Sub GetFields(ByVal allFields As DBFieldCollection)
    ''' <summary>
    ''' Cache for the column list, filled once by DBFields. GetFieldsBase is reached only through
    ''' DBFields, so GetFields and its overrides run once per instance.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFieldsBase()
        Return m_DbFields
      End Get
    End Property


    ''' <summary>
    ''' Member names double as column names through ToString, so their spelling must match the
    ''' database columns.
    ''' </summary>
    Public Enum BaseFields
      GUID
      Position
      Element_Type
      Element_Data_Field
      Text
      Text_And_Data_Output_Option
      Font_Name
      Font_Size
      Font_Style
      Begin_Include_Date
      End_Include_Date
      ReportConfigurationGUID
    End Enum

    ''' <summary>
    ''' Makes GUID unique in the table named by TableName; that table must already exist in dsNew.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {FnBase(BaseFields.GUID)})
    End Sub

    Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName

    Public MustOverride ReadOnly Property Description() As String

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Links ReportConfigurationGUID to the main report configuration with cascading delete and
      ' update, so removing a configuration removes its elements. Derived classes then add their
      ' own keys.
      ReportConfigurationMain.RelateToGUID(dsNew, TableName, FnBase(BaseFields.ReportConfigurationGUID), Rule.Cascade, Rule.Cascade)
      CreateForeignKeyConstraints_AddOtherKeys(dsNew)
    End Sub
    Protected MustOverride Sub CreateForeignKeyConstraints_AddOtherKeys(ByVal dsNew As DataSet)

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' The composite index puts ReportConfigurationGUID first and Position second, matching
      ' lookups of one configuration's elements by position.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {FnBase(BaseFields.ReportConfigurationGUID), FnBase(BaseFields.Position)})
      CreateIndexes_AddOtherIndexes(dsNew)
    End Sub
    Protected MustOverride Sub CreateIndexes_AddOtherIndexes(ByVal dsNew As DataSet)

#End Region


#Region "Public Read Properties"
    ''' <summary>
    ''' Looks up the field definition by the enum member's name, building the column list first if
    ''' needed.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BaseFields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Example: FnBase(BaseFields.Position, True) returns the table name, a dot, then Position;
    ''' without the flag it returns just Position.
    ''' </summary>
    Public ReadOnly Property FnBase(ByVal WhichField As BaseFields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim r As String = WhichField.ToString
        If IncludeTableInName Then r = TableName & "." & r
        Return r
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

#End Region

#Region "Fields"

#Region "Constant Fields"
#End Region

#End Region


  End Class


  ''' <summary>
  ''' Has the fields that are common to both the header and the single section in billing reports.
  ''' </summary>
  Public MustInherit Class BaseBillingReportConfigurationSection
    Inherits BaseReportConfigurationSection
    ''' <summary>
    ''' Lists the ElementDataField enum from the DTO layer, sorted by each member's display name
    ''' rather than by its numeric value.
    ''' </summary>
    Public Overrides Function DropdownManagerForElementDataField() As DBField.DropdownManagerClass
      Dim mgr As New DBField.DropdownManagerClass(GetType(Global.Unique.DTO.Table.BaseBillingReportConfigurationSection.ElementDataField))
      mgr.EnumDropDownSort = EnumSortOption.Use_enum_display_name
      Return mgr
    End Function

    ''' <summary>
    ''' Columns added only by the billing layer; as with BaseFields, the member names are the column
    ''' names.
    ''' </summary>
    Public Enum BaseBillFields
      IncludeForBillingCycleGUID
    End Enum
#Region "Table connection"


    ''' <summary>
    ''' Default indexer keyed by BaseBillFields, sitting beside the base class's default indexer
    ''' keyed by BaseFields. Unlike the base indexer, it returns a column name, not a DBField.
    ''' </summary>
    Default Public ReadOnly Property FnBillBase(ByVal WhichField As BaseBillFields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim r As String = WhichField.ToString
        If IncludeTableInName Then r = TableName & "." & r
        Return r
      End Get
    End Property

    ''' <summary>
    ''' Sealed, so every billing table gets IncludeForBillingCycleGUID and concrete classes extend
    ''' the list only through GetAdditionalFields. The column is optional and relates to the billing
    ''' cycle plan GUID under the display name Include on Billing Cycle.
    ''' </summary>
    Protected NotOverridable Overrides Sub GetFields(ByVal allFields As DBFieldCollection)
      allFields.Add(New DBField(TableName, BaseBillFields.IncludeForBillingCycleGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.No_Default,
                                Schema.BillingCyclePlan.GUIDRelationship("Include on Billing Cycle"), Nothing, Nothing,
                 "Provides an alternate way to limit when a report element is included in a report.  If the billing cycle is specified, the element will be included only if that is the billing cycle for which the report is generated.",
                                False, DropdownManagerForBillingCyclePlan, False, Nothing, Nothing))
      GetAdditionalFields(allFields)
    End Sub
    Protected MustOverride Sub GetAdditionalFields(ByVal allFields As DBFieldCollection)

    Protected Overrides Sub CreateForeignKeyConstraints_AddOtherKeys(dsNew As DataSet)
      ' Rule.None on both delete and update means changes to a billing cycle plan take no action
      ' on the report elements that point to it.
      BillingCyclePlan.RelateToBillingCyclePlan(dsNew, TableName, FnBillBase(BaseBillFields.IncludeForBillingCycleGUID), Rule.None, Rule.None)
    End Sub

    Protected Overrides Sub CreateIndexes_AddOtherIndexes(dsNew As DataSet)
      ' Adds a single-column index on IncludeForBillingCycleGUID, on top of the base index on
      ' configuration and position.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {FnBillBase(BaseBillFields.IncludeForBillingCycleGUID)})
    End Sub

#End Region


  End Class

End Namespace
