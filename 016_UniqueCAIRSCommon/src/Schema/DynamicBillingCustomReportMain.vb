Imports Unique.Utilities
Imports Unique.Utilities.StringManip
Imports Unique.Meta.DBSchema
Imports System.Collections.Generic

Namespace Schema

  Partial Public Class DynamicBillingCustomReportMain
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Database Constants"
    ''' <summary>
    ''' Table name stored in the schema; every field, constraint and relation in this class is keyed
    ''' by it through TableName.
    ''' </summary>
    Private Const TblName As String = "DynamicBillingCustomReportMain"

    ''' <summary>
    ''' Member names become column names through ToString, so renaming a member renames the stored
    ''' column.
    ''' </summary>
    Public Enum Fields

#Region "Basic Information"
      GUID
      Report_Name
#End Region

      Last_Run_Date_and_Time
      Last_Run_Number

    End Enum

#End Region

#Region "Schema"

#Region "SubClasses"

#Region "Properties"

#Region "Table Properties"

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim returnValue As New MetaSchemaProperties
      returnValue.ActionClass.Add("BillingAccount")
      returnValue.ActionClass.Add("BillingReportTemplate")
      Return returnValue
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return DynamicBillingCustomReportMain.TblName
      End Get
    End Property

    ''' <summary>
    ''' Field order here is the order of the collection. This also assigns m_DbFields directly, so a
    ''' call replaces any cached collection.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

      m_DbFields = New DBFieldCollection()

      With m_DbFields

        'Add each field to the collection.
        .Add(New DBField(TableName, DynamicBillingCustomReportMain.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
        ' Report names must be unique; CreateTableConstraints adds a UNIQUE constraint on this
        ' column.
        .Add(New DBField(TableName, DynamicBillingCustomReportMain.Fields.Report_Name.ToString, True, GetType(String), 255, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "The name of the report.", False, Nothing, False, Nothing, Nothing))
        .Add(New DBField(TableName, DynamicBillingCustomReportMain.Fields.Last_Run_Date_and_Time.ToString, False, GetType(Date), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "The date and time that this report was last run.", False, Nothing, False, Nothing, Nothing))
        .Add(New DBField(TableName, DynamicBillingCustomReportMain.Fields.Last_Run_Number.ToString, False, GetType(Integer), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "The number of the last run.  This number resets daily.", False, Nothing, False, Nothing, Nothing))

      End With

      Return m_DbFields

    End Function

    ''' <summary>
    ''' Built on first access and then reused.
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

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' GUID and Report_Name are unique on their own, so two reports can never share a name.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.Report_Name)})

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Returns the enum name, or the table-qualified name, such as
    ''' "DynamicBillingCustomReportMain.GUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim Field As String = WhichField.ToString
        If IncludeTableInName = True Then
          Field = Me.TableName & "." & Field
        End If
        Return Field
      End Get
    End Property
#End Region

#Region " Helper Functions"


    Public ReadOnly Property Description() As String
      Get
        Return "Represents a single custom dynamic billing report."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

#End Region

#End Region

#End Region

#Region "Relationships To Outside Tables"

    ''' <summary>
    ''' Adds a foreign key from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID. The
    ''' caller chooses the delete and update rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
      Dim clsFrom As New DynamicBillingCustomReportMain
      Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, clsFrom.TableName, p_GUIDFieldToRelate, clsFrom.Fn(DynamicBillingCustomReportMain.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Relates by GUID and uses Report_Name as the display column.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim clsFrom As New DynamicBillingCustomReportMain
      Return New DBField.SchemaRelationship(clsFrom, Fields.GUID.ToString, New String() {Fields.Report_Name.ToString})
    End Function

#End Region

    ''' <summary>
    ''' Dropdown manager class for all filter types of data source drop-downs.
    ''' </summary>
    Public Class DataSourceDropdown
      Inherits Unique.Utilities.DBField.DropdownManagerClass

      ''' <summary>
      ''' Table whose field owns this dropdown. BuildOption reads it to decide which items are
      ''' offered.
      ''' </summary>
      Private m_whichTable As String

      Public Sub New(whichTable As String)
        Me.m_whichTable = whichTable

        Me.m_hasCustomDropdown = True
      End Sub

      Public Overrides Function CustomDropdown(dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As DataTable
        Dim options As New BuildOption(Me.m_whichTable)

        'Fill in section drop-down names which is only available for the element drop-downs.
        options.SectionDataSource = Unique.Utilities.StringManip.ObjectToString(dropArgs.ModelState.HashTable(DynamicBillingCustomReportSection.Fields.Section_Data_Source.ToString))

        ' The list is rebuilt on every call, so it follows the section source currently selected
        ' in the model state.
        Return BuildDropdownTable(options)
      End Function

      Private Function BuildDropdownTable(ByVal options As BuildOption) As DataTable

        ' Items are built first so custom field names can be resolved before rows are written.
        Dim items = BuildDropdownItems(options)
        Dim schema As New Utility.DropdownTableStandard(m_whichTable, GetType(String))
        Dim returnValue = Helpers.Utility.GetDataTableFromSchema(schema, False, False)

        ' Suspends notifications and index upkeep while rows are added. EndLoadData must follow
        ' before the table is used.
        returnValue.BeginLoadData()

        Using clsCust As New Unique.Framework.FieldCustomization.Data.ResolveFieldCustomizationCommand

          For Each item In items

            ' Special values and "(None)" have no table or field, so only table fields get a
            ' custom name.
            If String.IsNullOrEmpty(item.TableName) = False AndAlso String.IsNullOrEmpty(item.FieldName) = False Then
              Dim dto = clsCust.Load(item.TableName, item.FieldName, False)
              item.CustomFieldName = dto.CustomFieldName
            End If

            schema.AddToTable(returnValue, item.GetDropdownValueText, item.GetDropdownDisplayText)

          Next

        End Using

        returnValue.EndLoadData()
        ' Marks every added row as unchanged, so the dropdown table carries no pending changes.
        returnValue.AcceptChanges()

        Return returnValue

      End Function

      ''' <summary>
      ''' The list order is the dropdown order. "(None)" is always first, even for section sources.
      ''' </summary>
      Public Shared Function BuildDropdownItems(ByVal options As BuildOption) As List(Of Framework.Billing.Dynamic.Model.DataSourceItem)
        Dim returnValue As New List(Of Framework.Billing.Dynamic.Model.DataSourceItem)

        ' If we are for a data source item selector then include a special (None) record.
        returnValue.Add(Framework.Billing.Dynamic.Model.DataSourceItem.NewWithDefaultValue("(None)", String.Empty))

        ' Add special (value) items if this is not a section (standard) item.
        If options.IsSectionSource = False Then
          ' The default value is taken when the list is built, not when the export runs.
          returnValue.Add(Framework.Billing.Dynamic.Model.DataSourceItem.NewWithDefaultValue("(Current Date and Time)", Date.Now))
          returnValue.Add(Framework.Billing.Dynamic.Model.DataSourceItem.NewWithDefaultValue("(Space)", Space(1)))
          returnValue.Add(Framework.Billing.Dynamic.Model.DataSourceItem.NewWithDefaultValue("(Tab)", vbTab))
          ' vbNewLine is a carriage return plus line feed; the next item gives the line feed
          ' alone.
          returnValue.Add(Framework.Billing.Dynamic.Model.DataSourceItem.NewWithDefaultValue("(New Line)", vbNewLine))
          returnValue.Add(Framework.Billing.Dynamic.Model.DataSourceItem.NewWithDefaultValue("(Line Feed Only)", Chr(10)))
          returnValue.Add(New Framework.Billing.Dynamic.Model.DataSourceItem("Totals: Cost Transfer Charge"))
          returnValue.Add(New Framework.Billing.Dynamic.Model.DataSourceItem("Totals: Cost Transfer Refund"))
          returnValue.Add(New Framework.Billing.Dynamic.Model.DataSourceItem("Totals: FV50 Charge"))
          returnValue.Add(New Framework.Billing.Dynamic.Model.DataSourceItem("Totals: FV50 Refund"))
        End If

        ' If we are filtering to just the file name items then add the items for those.
        If options.IsFileSource Then
          ' Offered only when building file name parts.
          returnValue.Add(New Framework.Billing.Dynamic.Model.DataSourceItem("Current User: EDIPI"))
        End If

        ' If this for the element data source we add other items here.
        If options.IsElementSource Then
          returnValue.Add(New Framework.Billing.Dynamic.Model.DataSourceItem("(File Name)"))
          returnValue.Add(New Framework.Billing.Dynamic.Model.DataSourceItem("(File Name - No Extension)"))
          returnValue.Add(New Framework.Billing.Dynamic.Model.DataSourceItem("Report Tool: Row Count"))
        End If

        ' If we should include summary tables (totals for billing run, etc.)...
        If options.IncludeSummaryTables Then
          ' alwaysInclude is False here, so for element sources these tables appear only when they
          ' match the selected section source.
          BuildDropdownItems_AddTable("FB60", New View.BillingPeriodFB60ByFunded, returnValue, options, False)
          BuildDropdownItems_AddTable("FV50", New View.BillingPeriodFV50ByFunded, returnValue, options, False)
          BuildDropdownItems_AddTable("Invoice", New View.BillingRunCostTransferInvoices, returnValue, options, False)
          BuildDropdownItems_AddTable("Rate Summary", New View.BillingRunRateSummary, returnValue, options, False)
          BuildDropdownItems_AddTable("Billing Summary", New BillingPeriodAggregate, returnValue, options, False)
        End If

        ' Handle standard report sources.
        If options.IsSectionSource = False Then
          'Add report and assoicated static information.
          BuildDropdownItems_AddTable("Report Configuration", New DynamicBillingCustomReportMain, returnValue, options, True)
          BuildDropdownItems_AddTable("Fiscal Year", New BillingFiscalYear, returnValue, options, True)
          BuildDropdownItems_AddTable("Billing Period", New BillingPeriod, returnValue, options, True)
          BuildDropdownItems_AddTable("Billing Run", New BillingPeriodRun, returnValue, options, True)
          'BillingReportTemplate - skip this one.
          BuildDropdownItems_AddTable("Billed Invoice", New BillingPeriodInvoice, returnValue, options, True)
          BuildDropdownItems_AddTable("Invoice Currency", New CurrencyExchangeRateMain, returnValue, options, True)
          BuildDropdownItems_AddTable("Vendor", New Vendor, returnValue, options, True)
        End If

        Return returnValue
      End Function

      ''' <summary>
      ''' Adds one item per table for section sources, otherwise one item per non-Guid field.
      ''' Filtering by section source applies only to element sources and only when neither override
      ''' nor alwaysInclude is set.
      ''' </summary>
      Public Shared Sub BuildDropdownItems_AddTable(ByVal friendlyName As String,
                                                    ByVal sch As IClsDataDefinition,
                                                    ByVal lst As List(Of Framework.Billing.Dynamic.Model.DataSourceItem),
                                                    ByVal options As BuildOption,
                                                    ByVal alwaysInclude As Boolean)

        ' The element index sets this so every table is indexed, since no section is selected
        ' there.
        If options.OverrideAlwaysInclude = False Then

          If alwaysInclude = False Then

            ' If we are limiting based on the element source...
            If options.IsElementSource Then

              ' Skip adding the items if there is if the section source is empty.
              If String.IsNullOrEmpty(options.SectionDataSource) Then Exit Sub

              ' Skip adding the items if the trimmed version does not match the section source.
              If Framework.Billing.Dynamic.Model.DataSourceItem.SourceMatches(options.SectionDataSource, friendlyName) = False Then Exit Sub

            End If

          End If

        End If

        ' If we are the section source then just include an item for the entire table...
        If options.IsSectionSource Then
          ' An empty field name marks the item as the whole table.
          lst.Add(Framework.Billing.Dynamic.Model.DataSourceItem.NewFromTable(friendlyName, sch.TableOrViewName, String.Empty))

          ' ... otherwise add an item for each field, including the default values.
        Else
          ' Guid-typed fields are skipped, so key columns never reach the list.
          For Each dbf In sch.DataFields

            'Exporting these is NOT suppored, so we are NOT including them in dropdowns.
            If GetType(Guid).Equals(dbf.DataType) Then
              ' Skip guid types here as they are not going to be shown.
            Else
              lst.Add(Framework.Billing.Dynamic.Model.DataSourceItem.NewFromTable(friendlyName, sch.TableOrViewName, dbf.NameInView))
            End If

          Next
        End If
      End Sub

      Public Shared Function IndexFileInfoSource() As Dictionary(Of String, Framework.Billing.Dynamic.Model.DataSourceItem)
        Return IndexDropdownItems(New BuildOption("DynamicBillingCustomReportFileInfo"))
      End Function

      Public Shared Function IndexSectionSource() As Dictionary(Of String, Framework.Billing.Dynamic.Model.DataSourceItem)
        Return IndexDropdownItems(New BuildOption("DynamicBillingCustomReportSection"))
      End Function

      Public Shared Function IndexElementSource() As Dictionary(Of String, Framework.Billing.Dynamic.Model.DataSourceItem)
        ' Without the override, the empty SectionDataSource would drop every summary table from
        ' the index.
        Return IndexDropdownItems(New BuildOption("DynamicBillingCustomReportElement") With {.OverrideAlwaysInclude = True})
      End Function

      ''' <summary>
      ''' Builds all dropdown items and then indexes them for use in an active-record use.
      ''' </summary>
      Public Shared Function IndexDropdownItems(ByVal options As BuildOption) As Dictionary(Of String, Framework.Billing.Dynamic.Model.DataSourceItem)
        ' Dictionary.Add throws on a repeated key, so every item's GetDropdownValueText must be
        ' unique within one build.
        Dim lst = BuildDropdownItems(options)
        ' Capacity is set to the item count so no resizing happens.
        Dim returnValue As New Dictionary(Of String, Framework.Billing.Dynamic.Model.DataSourceItem)(lst.Count)

        For Each item In lst
          returnValue.Add(item.GetDropdownValueText, item)
        Next

        Return returnValue
      End Function

      ''' <summary>
      ''' Simple class for adding parameters for the dropdown options.
      ''' </summary>
      Public Class BuildOption

        ''' <summary>
        ''' Flags come from an exact table-name match. For "DynamicBillingCustomReportFileInfo",
        ''' IsFileSource is True and IncludeSummaryTables is False. Any unrecognised name leaves all
        ''' three source flags False and IncludeSummaryTables True.
        ''' </summary>
        Public Sub New(ByVal tableName As String)
          Me.IsFileSource = (tableName = "DynamicBillingCustomReportFileInfo")
          Me.IsSectionSource = (tableName = "DynamicBillingCustomReportSection")
          Me.IsElementSource = (tableName = "DynamicBillingCustomReportElement")
          Me.IncludeSummaryTables = Not Me.IsFileSource
        End Sub

        ''' <summary>
        ''' If true, we will filter to data sources appropriate for the file source.
        ''' </summary>
        Public Property IsFileSource As Boolean
        ''' <summary>
        ''' If true, we will include any source information that is appropriate for the section source.
        ''' </summary>
        Public Property IsSectionSource As Boolean
        ''' <summary>
        ''' If true, we will filter to data sources appropriate for the element source.
        ''' </summary>
        Public Property IsElementSource As Boolean
        ''' <summary>
        ''' If true, we will include summary tables for fields that are only applicable on a run total level.
        ''' </summary>
        Public Property IncludeSummaryTables As Boolean
        ''' <summary>
        ''' If filtering to the element source this contains the value for the currently selected section data source.
        ''' </summary>
        Public Property SectionDataSource As String
        ''' <summary>
        ''' If true, always include the override items.
        ''' </summary>
        Public Property OverrideAlwaysInclude As Boolean

      End Class

    End Class

  End Class

End Namespace
