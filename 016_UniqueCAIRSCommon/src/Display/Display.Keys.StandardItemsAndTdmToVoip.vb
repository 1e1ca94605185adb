' Declares the display items for standard directory numbers, standard set devices and buttons, the
' assignment list, standard reports, TDM-to-VoIP projects with their conversion logs and
' association items, and system metadata. Each item binds to one schema or view row type through
' DisplayItemBase(Of T). Each item answers a fixed set of questions: its key, how Fill builds the
' columns and which stay editable, which field names a parent row, which fields order the rows,
' and whether SkipFillSchema is set. Items hold no state, and each OrderByFields call builds a new
' array. The two Fill_CustomList callers pass one default option plus a dictionary of per-field
' overrides.
Option Strict On
Option Explicit On
Option Infer On

Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

  ''' <summary>
  ''' Holds the key structures that control how the DisplaySchema(s) are defined
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class Keys

#Region "Standard Directory"

    ''' <summary>
    ''' Defines the StandardDirectory display keys 
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class StandardDirectory
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays the Standard Directory Number List for the StandardDirectory
      ''' </summary>
      ''' <remarks></remarks>
      Partial Public Class DisplayListCiscoSet
        Inherits DisplayItemBase(Of StandardDirectoryCiscoSetList)

        ''' <summary>
        ''' Rows sort by Device_Name first, then by Set_Device_Identifier, so sets that share a
        ''' device name still come back in a fixed order.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of StandardDirectoryCiscoSetList)(StandardDirectoryCiscoSetList.Fields.Device_Name), SchemaRef.Fn(Of StandardDirectoryCiscoSetList)(StandardDirectoryCiscoSetList.Fields.Set_Device_Identifier)}
          End Get
        End Property

        ''' <summary>
        ''' True here, as in the classic Cisco and CALTETIX lists, DisplaySelectForWorkOrder and the
        ''' assignment list. The other display items return False.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Displays the Standard Directory Number list for the standard cisco  
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayListCiscoClassic
        Inherits DisplayItemBase(Of StandardDirectoryCiscoSetClassic)

        ''' <summary>
        ''' Each list nested in StandardDirectory returns its own key constant: ListCiscoClassic
        ''' here, and ListCaltetixSet and ListPhoneBook for its siblings.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListCiscoClassic
          End Get
        End Property

        ''' <summary>
        ''' Calls Fill_SkipGuidDataType with Editable, the same call the CALTETIX list makes. The
        ''' phone book list uses Fill_SkipGuidWithoutRelationship instead.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        ''' <summary>
        ''' Ties each classic Cisco row to its standard directory through the row's
        ''' StandardDirectoryGUID field.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return SchemaRef.Fn(Of StandardDirectoryCiscoSetClassic)(StandardDirectoryCiscoSetClassic.Fields.StandardDirectoryGUID)
          End Get
        End Property

        ''' <summary>
        ''' Sorts by Device_Name and then by the row GUID, so rows with equal device names still
        ''' have a stable order that does not depend on how the rows were read.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of StandardDirectoryCiscoSetClassic)(StandardDirectoryCiscoSetClassic.Fields.Device_Name), SchemaRef.Fn(Of StandardDirectoryCiscoSetClassic)(StandardDirectoryCiscoSetClassic.Fields.GUID)}
          End Get
        End Property

        ''' <summary>
        ''' True, like the Cisco set list above and the CALTETIX list below.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Displays the Standard Directory Number list for the standard caltetix 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayListCaltetixSet
        Inherits DisplayItemBase(Of StandardDirectoryCALTETIXSetList)

        ''' <summary>
        ''' Returns ListCaltetixSet, the key that separates this list from the two Cisco lists under
        ''' the same StandardDirectory class.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListCaltetixSet
          End Get
        End Property

        ''' <summary>
        ''' Makes the same Fill_SkipGuidDataType call with Editable as the classic Cisco list. Only
        ''' the bound row type differs.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        ''' <summary>
        ''' Links CALTETIX rows to their parent standard directory through StandardDirectoryGUID, as
        ''' the classic Cisco list does.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return SchemaRef.Fn(Of StandardDirectoryCALTETIXSetList)(StandardDirectoryCALTETIXSetList.Fields.StandardDirectoryGUID)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' The CALTETIX list sorts on Set_Device_Identifier alone; the Cisco lists sort on
            ' Device_Name first.
            Return New String() {SchemaRef.Fn(Of StandardDirectoryCALTETIXSetList)(StandardDirectoryCALTETIXSetList.Fields.Set_Device_Identifier)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Light Weight Listing of PhoneBook for the StandardDirectory
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayListPhoneBook
        Inherits DisplayItemBase(Of Schema.PhoneBookListing)

        ''' <summary>
        ''' Returns ListPhoneBook. Together with ListCiscoClassic and ListCaltetixSet, this gives
        ''' each StandardDirectory list shown here a separate key.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return ListPhoneBook
          End Get
        End Property

        ''' <summary>
        ''' Unlike the set lists, this calls Fill_SkipGuidWithoutRelationship, though it keeps the
        ''' Editable mode.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        ''' <summary>
        ''' Phone book rows point at their standard directory through StandardDirectoryGUID, the
        ''' same parent link the set lists use.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return SchemaRef.Fn(Of PhoneBookListing)(Schema.PhoneBookListing.Fields.StandardDirectoryGUID)
          End Get
        End Property

        ''' <summary>
        ''' Sort_Order leads and Telephone_Number only orders entries with equal Sort_Order. With
        ''' ascending sorting, rows (2, 100), (1, 300) and (1, 200) come out as (1, 200), (1, 300),
        ''' (2, 100).
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of PhoneBookListing)(Schema.PhoneBookListing.Fields.Sort_Order), SchemaRef.Fn(Of PhoneBookListing)(Schema.PhoneBookListing.Fields.Telephone_Number)}
          End Get
        End Property

        ''' <summary>
        ''' False, making this the one list of the four in the StandardDirectory region that does
        ''' not set SkipFillSchema.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class
    End Class

#End Region

#Region "StandardSetDevice"

    ''' <summary>
    ''' Display keys for the Standard Set Device
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class StandardSetDevice
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert and update form for a StandardSetDevice row. It is one of two items here whose Fill
      ''' goes through Fill_CustomList with per-field overrides, and the only one that also supplies
      ''' auto-fill rules.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.StandardSetDevice)

        ''' <summary>
        ''' Returns InsertUpdate. DisplayList and DisplaySelectForWorkOrder in this class return
        ''' List and SelectForWorkOrder, so each item has its own key.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Builds the column options as one default plus exceptions. The editable option is the
        ''' default, and SwitchGUID and SetTypeGUID are overridden with the read-only-for-existing
        ''' option.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          ' Keys are field names. Dictionary.Add throws ArgumentException on a repeated key, so
          ' adding SwitchGUID a second time would make Fill fail before Fill_CustomList is
          ' reached.
          Dim setDeviceOverrideDictionary As New Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)
          setDeviceOverrideDictionary.Add(SchemaRef.Fn(Of Schema.StandardSetDevice)(Schema.StandardSetDevice.Fields.SwitchGUID), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting())
          setDeviceOverrideDictionary.Add(SchemaRef.Fn(Of Schema.StandardSetDevice)(Schema.StandardSetDevice.Fields.SetTypeGUID), Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting())
          ' NewEditable is passed here as the base option, and the dictionary built above carries
          ' the two exceptions.
          Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable, setDeviceOverrideDictionary)

          ' Set after Fill_CustomList returns, so True is the value the schema holds when Fill
          ' ends, even if the helper assigned this flag itself.
          displaySchema.IncludeNullSiteInLimit = True
        End Sub

        ''' <summary>
        ''' Set devices sort by Set_Device_Identifier alone. The fully qualified field reference
        ''' names the same type as Schema.StandardSetDevice.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.StandardSetDevice)(Unique.CAIRS.Common.Schema.StandardSetDevice.Fields.Set_Device_Identifier)}
          End Get
        End Property

        ''' <summary>
        ''' False, as for DisplayList. In this class, only DisplaySelectForWorkOrder returns True.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

        ''' <summary>
        ''' Returns one auto-fill rule per field. Set_Device_Identifier gets FillOption.Never, and
        ''' then AutoFillFields_AddMissingFields is asked to add the other fields with
        ''' FillOption.Always.
        ''' </summary>
        Public Overrides Function GetAutoFillFields() As Dictionary(Of String, DisplayItemBase.AutoFillField)
          ' A new dictionary is built on every call, so a caller that changes the returned rules
          ' does not affect the next call.
          Dim Result As New Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
          ' Added before AutoFillFields_AddMissingFields runs, so Result already holds this key
          ' when that helper adds the remaining fields with Always.
          Result.Add(SchemaRef.Fn(Of Schema.StandardSetDevice)(Schema.StandardSetDevice.Fields.Set_Device_Identifier), New Interfaces.DisplayItemBase.AutoFillField(Interfaces.DisplayItemBase.AutoFillField.FillOption.Never, False))
          AutoFillFields_AddMissingFields(Result, Interfaces.DisplayItemBase.AutoFillField.FillOption.Always)
          Return Result
        End Function

      End Class

      ''' <summary>
      ''' Displays a list of StandardSetDevice 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of View.StandardSetPrimaryNumber)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            ' Returns the List key. DisplaySelectForWorkOrder binds the same
            ' StandardSetPrimaryNumber view but answers to SelectForWorkOrder.
            Return List
          End Get
        End Property

        ''' <summary>
        ''' Uses Fill_SkipGuidWithoutRelationship with ForExistingRecords. DisplaySelectForWorkOrder
        ''' uses Fill_SkipGuidDataType with the same read-only mode.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' An empty string, so this list names no parent GUID field. DisplaySelectForWorkOrder
        ''' instead returns the row's own GUID field.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return ""
          End Get
        End Property

        ''' <summary>
        ''' Ordered by Standard_Directory_Number, the same order DisplaySelectForWorkOrder uses, so
        ''' both views list primary numbers alike.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of View.StandardSetPrimaryNumber)(View.StandardSetPrimaryNumber.Fields.Standard_Directory_Number)}
          End Get
        End Property


        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class


      ''' <summary>
      ''' Displays a list of StandardSetDevice Lightly for Selection for Work Order
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplaySelectForWorkOrder
        Inherits DisplayItemBase(Of View.StandardSetPrimaryNumber)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            ' SelectForWorkOrder key for the lighter work-order selection variant of the
            ' StandardSetPrimaryNumber list.
            Return SelectForWorkOrder
          End Get
        End Property

        ''' <summary>
        ''' Fill_SkipGuidDataType with ForExistingRecords. The full DisplayList of this class uses
        ''' Fill_SkipGuidWithoutRelationship instead.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' Returns the row's own GUID field rather than a foreign key, the same pattern the
        ''' assignment list follows.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return SchemaRef.Fn(Of View.StandardSetPrimaryNumber)(View.StandardSetPrimaryNumber.Fields.GUID)
          End Get
        End Property

        ''' <summary>
        ''' Same Standard_Directory_Number order as DisplayList.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of View.StandardSetPrimaryNumber)(View.StandardSetPrimaryNumber.Fields.Standard_Directory_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class

    End Class

#End Region

#Region "Standard Button"

    ''' <summary>
    ''' Display keys for the Standard Button
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class StandardButton
      Inherits DisplayClassBase

      ''' <summary>
      ''' Form item for a StandardButton row. DisplayList below binds the same row type, makes the
      ''' same Fill call and uses the same order, and differs only in its key and in naming an empty
      ''' parent GUID field.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.StandardButton)

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Fill_SkipGuidField with ForExistingRecords, the same call the button list makes.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' Buttons are ordered by Button_Number in both the form and the list.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.StandardButton)(Schema.StandardButton.Fields.Button_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Displays a list of StandardButton 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.StandardButton)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' Empty: the button list names no parent GUID field.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return ""
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.StandardButton)(Schema.StandardButton.Fields.Button_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class StandardDirectoryAssignmentList
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays a list of StandardDirectoryNumberAssignment numbers, for the View.AssignmentList
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of View.AssignmentList)

        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        ''' <summary>
        ''' Fill_SkipGuidDataType with ForExistingRecords, as in DisplaySelectForWorkOrder. That
        ''' item also returns the row GUID as its parent field and sets SkipFillSchema.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' The parent field is the row's own GUID, not a separate foreign key field.
            Return SchemaRef.Fn(Of View.AssignmentList)(View.AssignmentList.Fields.GUID)
          End Get
        End Property

        ''' <summary>
        ''' Sorting on GUID gives a fixed row order rather than one based on a readable column such
        ''' as a number.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of View.AssignmentList)(View.AssignmentList.Fields.GUID)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class
    End Class

#End Region

#Region "Standard Report"

    Partial Public Class StandardReport
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays and part of a StandardReportMain 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of StandardReportMain)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            ' InsertUpdate key for the StandardReportMain form.
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Editable here, while the report list below uses ForExistingRecords.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        ''' <summary>
        ''' Orders by GUID. The list instead orders by Standard_Report_Name from the
        ''' StandardReportList view.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of StandardReportMain)(Schema.StandardReportMain.Fields.GUID)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      '''  Displays a list of StandardReports
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.View.StandardReportList)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        ''' <summary>
        ''' ForExistingRecords, the reverse of the report form above, which is Editable.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' Empty, so report lists name no parent GUID field. The schedule, e-mail and process lists
        ''' all point at StandardReportMainGUID instead.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return ""
          End Get
        End Property

        ''' <summary>
        ''' Sorted by Standard_Report_Name, a field of View.StandardReportList rather than of
        ''' StandardReportMain.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.View.StandardReportList)(Schema.View.StandardReportList.Fields.Standard_Report_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class StandardReportType
      Inherits DisplayClassBase

      ''' <summary>
      '''  Displays and part of a StandardReportType 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.StandardReportType)

        ''' <summary>
        ''' InsertUpdate key for the StandardReportType form.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' This form uses ForExistingRecords while the StandardReportType list below uses Editable,
        ''' the opposite pairing from StandardReport.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' The form and the list both sort report types by Standard_Report_Type.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.StandardReportType)(Schema.StandardReportType.Fields.Standard_Report_Type)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property


      End Class

      ''' <summary>
      '''  Displays a list of StandardReportType
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.StandardReportType)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' Editable mode for the report type list, unlike the form above.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        ''' <summary>
        ''' Empty: report types name no parent GUID field.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return ""
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.StandardReportType)(Schema.StandardReportType.Fields.Standard_Report_Type)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class StandardReportSchedule
      Inherits DisplayClassBase

      ''' <summary>
      '''  Displays a list of StandardReportSchedules
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.StandardReportSchedule)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' Editable, as in the e-mail list. The process list uses ForExistingRecords.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        ''' <summary>
        ''' Schedules are children of a report through StandardReportMainGUID, as are the e-mail and
        ''' process rows.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return SchemaRef.Fn(Of Schema.StandardReportSchedule)(Schema.StandardReportSchedule.Fields.StandardReportMainGUID)
          End Get
        End Property

        ''' <summary>
        ''' Schedules are listed by Initial_Start_Date.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.StandardReportSchedule)(Schema.StandardReportSchedule.Fields.Initial_Start_Date)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class
    End Class


    Partial Public Class StandardReportEmail
      Inherits DisplayClassBase

      ''' <summary>
      '''  Displays a list of StandardReportEmailes
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.StandardReportEmail)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' Editable, the same mode as the schedule list.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        ''' <summary>
        ''' Links each e-mail row to its report through StandardReportMainGUID.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return SchemaRef.Fn(Of Schema.StandardReportEmail)(Schema.StandardReportEmail.Fields.StandardReportMainGUID)
          End Get
        End Property

        ''' <summary>
        ''' E-mail rows are sorted by Email_Address.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.StandardReportEmail)(Schema.StandardReportEmail.Fields.Email_Address)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class
    End Class


    Partial Public Class StandardReportProcess
      Inherits DisplayClassBase

      ''' <summary>
      '''  Displays a list of StandardReportProcessMains
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.StandardReportProcessMain)
        ''' <summary>Override appropriately to return the DisplayItem key.</summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' ForExistingRecords, unlike the Editable schedule and e-mail lists under the same
          ' report.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' Process rows are children of a StandardReportMain through StandardReportMainGUID.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return SchemaRef.Fn(Of Schema.StandardReportProcessMain)(Schema.StandardReportProcessMain.Fields.StandardReportMainGUID)
          End Get
        End Property

        ''' <summary>
        ''' Ordered by Standard_Report_Process_Date.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of Schema.StandardReportProcessMain)(Schema.StandardReportProcessMain.Fields.Standard_Report_Process_Date)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class
    End Class

#End Region

#Region "TdmToVoipProjectToSwitch"
    Partial Public Class TdmToVoipProjectToSwitch
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays and part of a TdmToVoipProjectToSwitch 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of View.TdmToVoipProjectToSwitch)

        ''' <summary>
        ''' InsertUpdate key. The form binds the View.TdmToVoipProjectToSwitch view, while the list
        ''' binds TDMToVoipProjectMain.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' Editable form, whereas the project list is ForExistingRecords.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Both items order by Project_Name, each taken from its own row type.
            Return New String() {SchemaRef.Fn(Of View.TdmToVoipProjectToSwitch)(View.TdmToVoipProjectToSwitch.Fields.Project_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Displays the criteria for conversion to be saved
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of TDMToVoipProjectMain)

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' String.Empty gives the same result as the "" returned by other lists here: no parent
        ''' GUID field is named.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of TDMToVoipProjectMain)(TDMToVoipProjectMain.Fields.Project_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

    End Class

#End Region

#Region "TdmToVoipProjectItems"
    Partial Public Class TdmToVoipProjectItems
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays and part of a TdmToVoipProjectItems 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.TDMToVoipProjectItems)

        ''' <summary>
        ''' InsertUpdate key for a TDMToVoipProjectItems row.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' ForExistingRecords on the project item form.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' The form sorts by VoIP_Number, while the list sorts its view by Old_Number.
            Return New String() {SchemaRef.Fn(Of Schema.TDMToVoipProjectItems)(Schema.TDMToVoipProjectItems.Fields.VoIP_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class


      ''' <summary>
      ''' Displays the criteria for conversion to be saved
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of View.TdmToVoipProjectItemsAllData)

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' No parent GUID field is named for the project item list.
            Return String.Empty
          End Get
        End Property

        ''' <summary>
        ''' Reverses the StandardSetDevice pattern. Read-only-for-existing is the base option, and
        ''' the Selected, New_Number, Copy_Facilities, Move_Equipment and Copy_Accounting columns
        ''' are overridden to editable.
        ''' </summary>
        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' Keys are field names of View.TdmToVoipProjectItemsAllData. Add throws
          ' ArgumentException on a repeated field, so each of the five entries must name a
          ' different column.
          Dim officeLineOverrideDictionary As New Dictionary(Of String, DisplayItemBase.CustomListFieldOptions)

          officeLineOverrideDictionary.Add(SchemaRef.Fn(Of View.TdmToVoipProjectItemsAllData)(View.TdmToVoipProjectItemsAllData.Fields.Selected), Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable)
          officeLineOverrideDictionary.Add(SchemaRef.Fn(Of View.TdmToVoipProjectItemsAllData)(View.TdmToVoipProjectItemsAllData.Fields.New_Number), Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable)
          officeLineOverrideDictionary.Add(SchemaRef.Fn(Of View.TdmToVoipProjectItemsAllData)(View.TdmToVoipProjectItemsAllData.Fields.Copy_Facilities), Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable)
          officeLineOverrideDictionary.Add(SchemaRef.Fn(Of View.TdmToVoipProjectItemsAllData)(View.TdmToVoipProjectItemsAllData.Fields.Move_Equipment), Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable)
          officeLineOverrideDictionary.Add(SchemaRef.Fn(Of View.TdmToVoipProjectItemsAllData)(View.TdmToVoipProjectItemsAllData.Fields.Copy_Accounting), Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable)

          ' NewReadOnlyForExisting goes in as the base option with the five editable overrides. To
          ' make another column editable, add an entry to the dictionary rather than change this
          ' argument, since the argument covers every other column.
          Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting, officeLineOverrideDictionary)
        End Sub


        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Rows are sorted by Old_Number from the AllData view.
            Return New String() {SchemaRef.Fn(Of View.TdmToVoipProjectItemsAllData)(View.TdmToVoipProjectItemsAllData.Fields.Old_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class
    End Class

#End Region

#Region "Conversion Log"
    Partial Public Class TdmToVoipProjectConversionLogSession
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays and part of a TdmToVoipProjectLogSession 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of TDMToVoipProjectLogSession)

        ''' <summary>
        ''' InsertUpdate key for a conversion log session.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' Fill_SkipGuidField for the form. The session list uses Fill_SkipGuidDataType, and both
          ' use ForExistingRecords.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' The form and the list both order sessions by Session_Date.
            Return New String() {SchemaRef.Fn(Of TDMToVoipProjectLogSession)(TDMToVoipProjectLogSession.Fields.Session_Date)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Displays the criteria for conversion to be saved
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of TDMToVoipProjectLogSession)

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' Empty: the session list names no parent GUID field.
            Return ""
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of TDMToVoipProjectLogSession)(TDMToVoipProjectLogSession.Fields.Session_Date)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

    End Class

    Partial Public Class TdmToVoipProjectConversionLogItems
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays and part of a TdmToVoipProjectLogItems 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of TDMToVoipProjectLogItems)

        ''' <summary>
        ''' InsertUpdate key for a conversion log item.
        ''' </summary>
        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' Same Fill_SkipGuidField and ForExistingRecords setup as the session form.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Log items sort by New_Number in both the form and the list.
            Return New String() {SchemaRef.Fn(Of TDMToVoipProjectLogItems)(TDMToVoipProjectLogItems.Fields.New_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Displys the criteria for conversion to be saved
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of TDMToVoipProjectLogItems)

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' Fill_SkipGuidDataType, as in the session list.
          Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' No parent field is named, so log items are not linked to a session through this
            ' property.
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of TDMToVoipProjectLogItems)(TDMToVoipProjectLogItems.Fields.New_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property
      End Class

    End Class

#End Region

#Region "TdmToVoipConversion"

    ''' <summary>
    ''' Displays the Columns of the TdmToVoip association items
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class DisplayTdmToVoipConversion
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays and part of a TdmToVoip association item 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of TDMToVoipAssociationItems)

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            ' InsertUpdate key for a TDM-to-VoIP association item.
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          ' The form and the list make the same Fill_SkipGuidField call with ForExistingRecords.
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Ordered by To_Switch_Field, the same order the association list uses.
            Return New String() {SchemaRef.Fn(Of TDMToVoipAssociationItems)(TDMToVoipAssociationItems.Fields.To_Switch_Field)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Displays a list of TdmToVoip association items 
      ''' </summary>
      ''' <remarks></remarks>
      Public Class DisplayList
        Inherits DisplayItemBase(Of TDMToVoipAssociationItems)

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
          Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' Empty: association items name no parent GUID field.
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return New String() {SchemaRef.Fn(Of TDMToVoipAssociationItems)(TDMToVoipAssociationItems.Fields.To_Switch_Field)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

#End Region

    ''' <summary>
    ''' Displays the ability to add system metadata - an owner column
    ''' </summary>
    Partial Public Class SystemMetadataMain
      Inherits DisplayClassBase

      ''' <summary>
      ''' Displays and part of a SystemMetadata
      ''' </summary>
      ''' <remarks></remarks>
      Partial Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.SystemMetadataMain)

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            ' Returns InsertUpdate for the system metadata form bound to
            ' Schema.SystemMetadataMain.
            Return InsertUpdate
          End Get
        End Property

      End Class
    End Class
  End Class

End Namespace
