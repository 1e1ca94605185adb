' Defines the display configurations for call records under Keys.ActiveCalls. Each nested class is
' bound to one view or table schema through DisplayItemBase, names the key it answers to, and in
' Fill adds its columns to the DisplayTable of the DisplaySchemaData it is given. Every Fill here
' starts with a base helper on that object, adds fields through Fill__SingleField or
' Fill_SkipGuidDataType, and copies the class's own SkipFillSchema override onto it. OrderByFields
' supplies the sort list as field names, with " DESC" appended where newest-first is wanted.
' ParentGUIDFieldName, where overridden, names the column that ties rows to a parent record.
Imports Unique.CAIRS.Common.Schema


Namespace Display
  Partial Public Class Keys

#Region " Schema List Definitions "

    Partial Public Class ActiveCalls
      Inherits Display.Interfaces.DisplayClassBase

      Partial Public Class DisplayList
        Inherits Interfaces.DisplayItemBase(Of View.CallRecordList)
        ''' <summary>
        ''' Builds one display row per data field of the source schema instead of a hand-picked
        ''' list, so a column added to the CallRecordList view appears here without a code change.
        ''' Each field is read-only for existing records, and its visibility is decided by its data
        ''' type.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
          ' Called ahead of any Fill__SingleField call, the same order every other Fill in this
          ' file follows.
          MyBase.Fill__SetRequiredValues(displaySchema, displayKey)
          ' The schema's own table or view name is passed for each field here, while the
          ' hand-picked lists below take the name from SchemaRef instead.
          Dim SchemaTableOrViewName = displaySchema.SourceSchema.TableOrViewName
          Dim DisplayTable As DataTable = displaySchema.DisplayTable
          Dim DBFields = displaySchema.SourceSchema.DataFields
          Dim visibility As BaseDisplayCustomization.Visibility
          For Each DBField In DBFields
            ' Columns typed Guid stay in the display table but are hidden, and any other type is
            ' shown. For example, a Guid field gets FalseValue and a String field gets TrueValue.
            If DBField.DataType Is GetType(Guid) Then
              visibility = BaseDisplayCustomization.Visibility.FalseValue
            Else
              visibility = BaseDisplayCustomization.Visibility.TrueValue
            End If
            ' The visibility is reassigned on every pass, so each call receives the value chosen
            ' for its own field and never one left over from the previous field.
            Fill__SingleField(DisplayTable, displayKey, DBField, BaseDisplayCustomization.IsReadonly.ForExistingRecords, SchemaTableOrViewName, visibility)
          Next

          ' Copies the property value, False for this class, onto displaySchema so the flag
          ' travels with the schema object rather than staying on this class.
          displaySchema.SkipFillSchema = SkipFillSchema
          ' These three calls register the SiteGUID, OrgGUID and BACGUID view columns as the
          ' limiting fields for site, organization and account. The two Boolean arguments apply
          ' only to the site limit.
          displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(View.CallRecordList.Fields.SiteGUID), False, True)
          displaySchema.SetLimitByOrg(SchemaRef.ViewFieldItem(View.CallRecordList.Fields.OrgGUID))
          displaySchema.SetLimitByAccount(SchemaRef.ViewFieldItem(View.CallRecordList.Fields.BACGUID))
        End Sub
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Sorts newest call date first, then by extension ascending, and last by GUID, so rows
            ' sharing a date and extension still come back in a fixed order. For example, two
            ' calls on the same date from extensions 100 and 200 list 100 first.
            Return New String() {SchemaRef.Fn(View.CallRecordList.Fields.Call_Date) & " DESC", _
                                SchemaRef.Fn(View.CallRecordList.Fields.Extension), _
                                SchemaRef.Fn(View.CallRecordList.Fields.GUID)}
          End Get
        End Property
        ''' <summary>
        ''' Returns False, which Fill copies into displaySchema.SkipFillSchema for this list.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Summary list over the MissingUnbilledAuthorizationCodes view that shows a fixed set of
      ''' three columns rather than every field of the view.
      ''' </summary>
      Public Class DisplayMissingUnbilledAuthorizations
        Inherits Interfaces.DisplayItemBase(Of View.MissingUnbilledAuthorizationCodes)
        ''' <summary>
        ''' Empty constructor. All behavior comes from the overridden members.
        ''' </summary>
        Sub New()
        End Sub
        ''' <summary>
        ''' Returns the key this display answers to. Fill writes the displayKey argument it
        ''' receives, not this property, into each field row.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return ListMissingUnbilledAuthorizations
          End Get
        End Property
        ''' <summary>
        ''' Adds fields one at a time, so the column order in DisplayTable follows the call order:
        ''' authorization code, site, then total count.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          MyBase.Fill__SetRequiredValues(displaySchema, displayKey)
          Dim SchemaTableOrViewName = displaySchema.SourceSchema.TableOrViewName
          Dim DisplayTable As DataTable = displaySchema.DisplayTable
          Dim DBFields = displaySchema.SourceSchema.DataFields
          ' The view name from SchemaRef, not SourceSchema.TableOrViewName, is the table name
          ' passed to each field below.
          Dim TableName = SchemaRef.ViewName


          '#Authorization Code
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.MissingUnbilledAuthorizationCodes.Fields.Authorization_Code), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          '#Site
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.MissingUnbilledAuthorizationCodes.Fields.SiteGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          '#Total Count
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.MissingUnbilledAuthorizationCodes.Fields.Total_Count), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          ' Only the flag is copied here. No site, organization or account limits are registered,
          ' unlike DisplayList.
          displaySchema.SkipFillSchema = SkipFillSchema
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Sorts by authorization code, then by site, both ascending, so one code found at
            ' several sites appears as adjacent rows.
            Return New String() {SchemaRef.Fn(View.MissingUnbilledAuthorizationCodes.Fields.Authorization_Code), SchemaRef.Fn(View.MissingUnbilledAuthorizationCodes.Fields.SiteGUID)}
          End Get
        End Property
        ''' <summary>
        ''' Returns False, which Fill copies onto displaySchema.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' List over the MissingUnbilledCallRecordAccounts view that picks its columns through the
      ''' base class instead of naming them.
      ''' </summary>
      Public Class DisplayMissingUnbilledCallRecordAccounts
        Inherits Interfaces.DisplayItemBase(Of View.MissingUnbilledCallRecordAccounts)
        ''' <summary>
        ''' Empty constructor. All behavior comes from the overridden members.
        ''' </summary>
        Sub New()

        End Sub
        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return ListMissingUnbilledCallRecordAccounts
          End Get
        End Property
        ''' <summary>
        ''' Fill_SkipGuidDataType takes the place of both Fill__SetRequiredValues and the
        ''' field-by-field calls. It receives the read-only-for-existing-records setting once for
        ''' all the fields it adds.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          ' The flag is copied only after the base helper has finished adding fields.
          displaySchema.SkipFillSchema = SkipFillSchema
        End Sub
        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Orders by extension, then year-month, then site, all ascending. This keeps each
            ' extension's months together, with sites separated within a month.
            Return New String() {SchemaRef.Fn(View.MissingUnbilledCallRecordAccounts.Fields.Extension), SchemaRef.Fn(View.MissingUnbilledCallRecordAccounts.Fields.Year_Month), SchemaRef.Fn(View.MissingUnbilledCallRecordAccounts.Fields.SiteGUID)}
          End Get
        End Property
        ''' <summary>
        ''' Returns True, one of only two classes in this file that set the flag. The other is the
        ''' details class below.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return True
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Detail rows behind DisplayMissingUnbilledCallRecordAccounts, filled the same way through
      ''' Fill_SkipGuidDataType.
      ''' </summary>
      Public Class DisplayMissingUnbilledCallRecordAccountsDetails
        Inherits Interfaces.DisplayItemBase(Of View.MissingUnbilledCallRecordAccountsDetails)
        Sub New()

        End Sub
        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return ListMissingUnbilledCallRecordAccountsDetails
          End Get
        End Property
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' Uses the same single-step fill as the summary class, with the flag copied afterwards.
          MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          displaySchema.SkipFillSchema = SkipFillSchema
        End Sub
        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Sorts oldest call date first, with no secondary key.
            Return New String() {SchemaRef.Fn(Schema.CallRecord.Fields.Call_Date)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            ' Returns True, matching the summary class so both lists carry the same flag.
            Return True
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Call listing for bill reports over CallRecordList. It has a fixed column set, and its rows
      ''' are tied to a parent through the Billed column.
      ''' </summary>
      Public Class DisplayListForBillReport
        Inherits Interfaces.DisplayItemBase(Of View.CallRecordList)

        Sub New()

        End Sub
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListForBillReport
          End Get
        End Property
        ''' <summary>
        ''' Adds fifteen fields in report order: timing (date, time, duration, minutes), then
        ''' extension, organization, account number, state, city, called number and call type, then
        ''' cost and mission-funded cost, and finally commercial number and subscriber.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          MyBase.Fill__SetRequiredValues(displaySchema, displayKey)
          Dim SchemaTableOrViewName = displaySchema.SourceSchema.TableOrViewName
          Dim DisplayTable As DataTable = displaySchema.DisplayTable
          Dim DBFields = displaySchema.SourceSchema.DataFields
          ' Takes the view name from SchemaRef, as DisplayMissingUnbilledAuthorizations does, and
          ' not from SourceSchema.
          Dim TableName = SchemaRef.ViewName

          ' Every field is visible and read-only for existing records. The blank lines between
          ' groups are only for reading, and column order follows the call order alone.
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Call_Date), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Call_Time), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Duration), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Minutes), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Extension), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Organization), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Account_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.State), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.City), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Called_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Call_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          ' The two cost columns are added back to back, so they sit next to each other in
          ' DisplayTable.
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Cost), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Mission_Funded_Cost), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          ' These two fields are added last, so they are the final columns of the report.
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Commercial_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.ViewFieldItem(View.CallRecordList.Fields.Subscriber), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          'Visibility is handled within the Schema (SchemaColumn_*) entries in XML so skip generic visibilty settings for now.

          displaySchema.SkipFillSchema = SkipFillSchema
        End Sub
        ''' <summary>
        ''' Names the Billed column as the parent link, whereas each import list below uses a GUID
        ''' column for the same role.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            Return SchemaRef.Fn(View.CallRecordList.Fields.Billed)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Groups by extension first, then newest date, then latest time within a date. For
            ' example, extension 100 with calls on day 2 at 09:00 and 14:00 and on day 1 at 16:00
            ' lists day 2 14:00, then day 2 09:00, then day 1 16:00.
            Return New String() {SchemaRef.Fn(View.CallRecordList.Fields.Extension), SchemaRef.Fn(View.CallRecordList.Fields.Call_Date) & " DESC", SchemaRef.Fn(View.CallRecordList.Fields.Call_Time) & " DESC"}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Call list for a single vendor media import project, read from the CallRecord table rather
      ''' than a view.
      ''' </summary>
      Public Class DisplayListForImportProject
        Inherits Interfaces.DisplayItemBase(Of Schema.CallRecord)

        Sub New()

        End Sub
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListForImportProject
          End Get
        End Property
        ''' <summary>
        ''' Adds seven visible fields that are read-only for existing records: date, duration,
        ''' minutes, extension, called number, call type and cost. Unlike the bill report, it has no
        ''' call time or location columns.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          MyBase.Fill__SetRequiredValues(displaySchema, displayKey)
          Dim SchemaTableOrViewName = displaySchema.SourceSchema.TableOrViewName
          Dim DisplayTable As DataTable = displaySchema.DisplayTable
          Dim DBFields = displaySchema.SourceSchema.DataFields
          ' Uses a table name because the generic argument is the CallRecord table. Fields are
          ' fetched through SchemaRef's default indexer rather than ViewFieldItem.
          Dim TableName = SchemaRef.TableName

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Call_Date), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Duration), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Minutes), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Extension), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Called_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Call_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Cost), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          'Visibility is handled within the Schema (SchemaColumn_*) entries in XML so skip generic visibilty settings for now.

          displaySchema.SkipFillSchema = SkipFillSchema
        End Sub

        ''' <summary>
        ''' Rows belong to the project whose GUID is held in VendorMediaImportProjectGUID.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            Return SchemaRef.Fn(Schema.CallRecord.Fields.VendorMediaImportProjectGUID)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Sorts newest call date first, then extension ascending. The group and file-level
            ' lists use the same order.
            Return New String() {SchemaRef.Fn(Schema.CallRecord.Fields.Call_Date) & " DESC", SchemaRef.Fn(Schema.CallRecord.Fields.Extension)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Same columns and sort as DisplayListForImportProject, scoped to an import project group
      ''' instead of a whole project.
      ''' </summary>
      Public Class DisplayListForImportProjectGroup
        Inherits Interfaces.DisplayItemBase(Of Schema.CallRecord)

        Sub New()

        End Sub
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListForImportProjectGroup
          End Get
        End Property
        ''' <summary>
        ''' Adds the same seven fields in the same order as the project-level list, so the layout
        ''' stays the same across project, group and file views.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          MyBase.Fill__SetRequiredValues(displaySchema, displayKey)
          Dim SchemaTableOrViewName = displaySchema.SourceSchema.TableOrViewName
          Dim DisplayTable As DataTable = displaySchema.DisplayTable
          Dim DBFields = displaySchema.SourceSchema.DataFields
          Dim TableName = SchemaRef.TableName

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Call_Date), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Duration), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Minutes), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Extension), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Called_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Call_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Cost), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          'Visibility is handled within the Schema (SchemaColumn_*) entries in XML so skip generic visibilty settings for now.

          displaySchema.SkipFillSchema = SkipFillSchema
        End Sub

        ''' <summary>
        ''' Links rows to their parent through the import project group GUID stored on each call
        ''' record.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            Return SchemaRef.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjGroupGUID) 'NOT ImportPGMbr_GUID!
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            Return New String() {SchemaRef.Fn(Schema.CallRecord.Fields.Call_Date) & " DESC", SchemaRef.Fn(Schema.CallRecord.Fields.Extension)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      ''' <summary>
      ''' File-level variant of the import project list. It uses the same columns and sort, with
      ''' rows tied to a single import project file.
      ''' </summary>
      Public Class DisplayListForImportProjectFileLevel
        Inherits Interfaces.DisplayItemBase(Of Schema.CallRecord)

        Sub New()

        End Sub
        ''' <summary>
        ''' Returns ListForImportProject, the same key as DisplayListForImportProject. The two
        ''' classes differ only in ParentGUIDFieldName.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListForImportProject
          End Get
        End Property
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          MyBase.Fill__SetRequiredValues(displaySchema, displayKey)
          Dim SchemaTableOrViewName = displaySchema.SourceSchema.TableOrViewName
          Dim DisplayTable As DataTable = displaySchema.DisplayTable
          Dim DBFields = displaySchema.SourceSchema.DataFields
          Dim TableName = SchemaRef.TableName

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Call_Date), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Duration), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Minutes), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Extension), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Called_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)
          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Call_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          Display.Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef(Schema.CallRecord.Fields.Cost), BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, BaseDisplayCustomization.Visibility.TrueValue)

          'Visibility is handled within the Schema (SchemaColumn_*) entries in XML so skip generic visibilty settings for now.

          displaySchema.SkipFillSchema = SkipFillSchema
        End Sub

        ''' <summary>
        ''' Links rows to their parent through the import project file GUID column.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            Return SchemaRef.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID)
          End Get
        End Property
        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            Return New String() {SchemaRef.Fn(Schema.CallRecord.Fields.Call_Date) & " DESC", SchemaRef.Fn(Schema.CallRecord.Fields.Extension)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

      Partial Public Class DisplayListSP
        Inherits Interfaces.DisplayItemBase(Of View.CallRecordList)
        Sub New()

        End Sub
        ''' <summary>
        ''' Only the key ListSP is overridden within this class body. Fill, OrderByFields and
        ''' SkipFillSchema are not overridden here.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListSP
          End Get
        End Property

      End Class

    End Class

#End Region

  End Class
End Namespace
