Imports Unique.CAIRS.Common.APIBase
Imports Unique.CAIRS.Common.Display.Resources
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.Display.Display

Namespace Display
Partial Public Class Keys

#Region " Bulk Import Project Keys "

  ''' <summary>
  ''' Display for Bulk Import Work Orders, access it with:
  ''' Display.BulkImportWorkOrder.DisplayInsertUpdate
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportWorkOrder
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Edit display for one bulk-import work order. It overrides DisplayKey, Fill, OrderByFields
    ''' and SkipFillSchema but not ParentGUIDFieldName, so unlike the DisplayList beside it,
    ''' whatever parent link it has comes from DisplayItemBase unchanged.
    ''' </summary>
    Public Class DisplayInsertUpdate
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportWorkOrder)

      ''' <summary>
      ''' Returning InsertUpdate is what tells this class apart from the DisplayList sibling built
      ''' on the same schema type; if both nested classes returned the same key they could no longer
      ''' be told apart by key.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return InsertUpdate
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' The two work order displays differ in both the helper and the read-only mode: this edit
        ' display calls Fill_SkipGuidField with ForExistingRecords, the list calls
        ' Fill_SkipGuidWithoutRelationship with Editable. Every edit display in the region that
        ' has its own Fill passes ForExistingRecords, and every list display except the standard
        ' set default passes Editable.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
      End Sub

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Edit displays sort on the GUID field alone, whereas the work order list sorts on
          ' Order_Number; the array holds a single field name produced by ToFN.
          Return {CAIRS.Common.Schema.BulkImportWorkOrder.Fields.GUID.ToFN}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          ' False is what every SkipFillSchema override in the region returns apart from the
          ' CALTETIX3C list, so wherever the base class reads the flag this display takes the
          ' common path.
          Return False
        End Get
      End Property

    End Class

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportWorkOrder.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportWorkOrder)

      ''' <summary>
      ''' List display for the work orders belonging to one bulk-import project: linked to the
      ''' project through ParentGUIDFieldName and ordered by Order_Number.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      ''' <summary>
      ''' Passes Editable where the work order edit display passes ForExistingRecords, so list rows
      ''' are filled under the editable mode while the edit display uses the mode reserved for
      ''' existing records.
      ''' </summary>
      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' The record lists (work orders, cell phones, circuits, hardware, directories, Cisco and
        ' CALTETIX3C phones) call Fill_SkipGuidWithoutRelationship. The project default lists call
        ' Fill_SkipGuidField instead.
        Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' The parent field is this schema's own BulkImportProjectGUID, turned by ToFN into the
          ' field-name string the base class takes. Every list display in the region returns its
          ' own schema's BulkImportProjectGUID here, so renaming that schema field changes the
          ' parent link of the matching display.
          Return CAIRS.Common.Schema.BulkImportWorkOrder.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Orders the work order list by Order_Number, a readable per-record value, rather than
          ' by the project link used as the sort key of the default and settings lists.
          Return {Common.Schema.BulkImportWorkOrder.Fields.Order_Number.ToFN()}
        End Get
      End Property

      ''' <summary>
      ''' The work order list and edit display both return False, so they are treated alike wherever
      ''' the base reads the flag.
      ''' </summary>
      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Work Order Defaults, access it with:
  ''' Display.BulkImportProjectWorkOrderDefault.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectWorkOrderDefault
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportProjectWorkOrderDefault.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectWorkOrderDefault)

      ''' <summary>
      ''' Work order defaults have only this List display; no InsertUpdate class is declared for the
      ''' type, so any edit key comes from elsewhere or not at all.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Unlike the work order list, this defaults list calls Fill_SkipGuidField with Editable,
        ' the same pairing used by the other project default lists except the standard set
        ' default, and by the accounting settings list.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' The parent link returned here and the sort key below are the same
          ' BulkImportProjectGUID field.
          Return CAIRS.Common.Schema.BulkImportProjectWorkOrderDefault.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Sorting by the parent link field gives every row that belongs to one project the same
          ' sort value, so this key alone does not order the defaults of one project relative to
          ' each other.
          Return {Common.Schema.BulkImportProjectWorkOrderDefault.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      ''' <summary>
      ''' Returns False like its sibling default lists.
      ''' </summary>
      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Facilities Settings, access it with:
  ''' Display.BulkImportProjectFacilitiesSettings.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectFacilitiesSettings
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportProjectFacilitiesSettings.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectFacilitiesSettings)

      ''' <summary>
      ''' Facilities settings, like the other project settings and defaults, are reached only
      ''' through a List key.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Facilities settings are filled with Fill_SkipGuidWithoutRelationship, the helper the
        ' record lists use, whereas the accounting settings list calls Fill_SkipGuidField;
        ' changing the helper here affects only this display.
        Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Links each facilities settings row to its project through this schema's
          ' BulkImportProjectGUID field.
          Return CAIRS.Common.Schema.BulkImportProjectFacilitiesSettings.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Same single-field sort on the project link as the other settings and default lists, so
          ' rows of one project share one sort value.
          Return {Common.Schema.BulkImportProjectFacilitiesSettings.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Location Defaults, access it with:
  ''' Display.BulkImportProjectLocationDefault.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectLocationDefault
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' List-only display for location defaults; it is one of the three default lists that add
    ''' auto-fill entries on top of the base set.
    ''' </summary>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectLocationDefault)

      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Filled with Fill_SkipGuidField and Editable, the same call as the work order defaults
        ' list.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' The parent link and sort key are both BulkImportProjectGUID, as in every default list
          ' here.
          Return CAIRS.Common.Schema.BulkImportProjectLocationDefault.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          Return {Common.Schema.BulkImportProjectLocationDefault.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property

      ''' <summary>
      ''' Builds the auto-fill map by starting from the base map and adding the location fields
      ''' SiteGUID, BuildingGUID, Floor and Room, all under one shared option.
      ''' </summary>
      Public Overrides Function GetAutoFillFields() As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
        ' Starting from MyBase keeps whatever entries DisplayItemBase supplies. The Add calls
        ' below require that none of their keys is present yet, because Dictionary.Add throws
        ' ArgumentException on a duplicate key.
        Dim dic As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField) = MyBase.GetAutoFillFields()
        ' One AutoFillField instance built with FillOption.Always and False is reused for all four
        ' keys, so every added entry carries identical settings; giving one field different
        ' settings needs its own instance.
        Dim PopulateOption As Interfaces.DisplayItemBase.AutoFillField = New Interfaces.DisplayItemBase.AutoFillField(Interfaces.DisplayItemBase.AutoFillField.FillOption.Always, False)
        ' Worked case: if the base returns an empty map, the result has exactly four entries. If
        ' it already held the SiteGUID name, this first Add would throw and BuildingGUID, Floor
        ' and Room would never be added.
        dic.Add(CAIRS.Common.Schema.BulkImportProjectLocationDefault.Fields.SiteGUID.ToFN(), PopulateOption)
        dic.Add(CAIRS.Common.Schema.BulkImportProjectLocationDefault.Fields.BuildingGUID.ToFN(), PopulateOption)
        dic.Add(CAIRS.Common.Schema.BulkImportProjectLocationDefault.Fields.Floor.ToFN(), PopulateOption)
        dic.Add(CAIRS.Common.Schema.BulkImportProjectLocationDefault.Fields.Room.ToFN(), PopulateOption)
        ' The dictionary returned is the same object the base call produced, now with the four
        ' location entries added to it.
        Return dic
      End Function

    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Accounting Settings, access it with:
  ''' Display.BulkImportProjectAccountingSettings.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectAccountingSettings
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportProjectAccountingSettings.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of Schema.BulkImportProjectAccountingSettings)

      ''' <summary>
      ''' Accounting settings, like facilities settings, have only this List display.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Uses Fill_SkipGuidField with Editable, the pairing of the default lists rather than the
        ' helper chosen for facilities settings.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Parent link to the owning project, in the same form as every other list display in the
          ' region.
          Return CAIRS.Common.Schema.BulkImportProjectAccountingSettings.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Sorts by the project link, so within one project the rows share a single sort value.
          Return {CAIRS.Common.Schema.BulkImportProjectAccountingSettings.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Accounting Defaults, access it with:
  ''' Display.BulkImportProjectAccountingDefault.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectAccountingDefault
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' List-only display for accounting defaults, the second of the three default lists that extend
    ''' auto-fill.
    ''' </summary>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectAccountingDefault)

      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Same Fill_SkipGuidField call with Editable as the location defaults list.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          Return CAIRS.Common.Schema.BulkImportProjectAccountingDefault.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Sort key and parent link are the same BulkImportProjectGUID field.
          Return {CAIRS.Common.Schema.BulkImportProjectAccountingDefault.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property

      ''' <summary>
      ''' Adds SiteGUID, AccountGUID, OrganizationGUID and SubscriberGUID to the base auto-fill map,
      ''' following the location default pattern; SiteGUID appears in this list, the location list
      ''' and the standard set list.
      ''' </summary>
      Public Overrides Function GetAutoFillFields() As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
        Dim dic As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField) = MyBase.GetAutoFillFields()
        ' A single Always/False AutoFillField is shared by the four entries, as in the location
        ' defaults.
        Dim PopulateOption As Interfaces.DisplayItemBase.AutoFillField = New Interfaces.DisplayItemBase.AutoFillField(Interfaces.DisplayItemBase.AutoFillField.FillOption.Always, False)
        ' A name already present in the base map, or repeated among these four, makes Add throw
        ' ArgumentException; any entries added before the throw stay in the dictionary.
        dic.Add(CAIRS.Common.Schema.BulkImportProjectAccountingDefault.Fields.SiteGUID.ToFN(), PopulateOption)
        dic.Add(CAIRS.Common.Schema.BulkImportProjectAccountingDefault.Fields.AccountGUID.ToFN(), PopulateOption)
        dic.Add(CAIRS.Common.Schema.BulkImportProjectAccountingDefault.Fields.OrganizationGUID.ToFN(), PopulateOption)
        dic.Add(CAIRS.Common.Schema.BulkImportProjectAccountingDefault.Fields.SubscriberGUID.ToFN(), PopulateOption)
        ' Returns the base dictionary object with the four accounting entries added.
        Return dic
      End Function

    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Cell Phones, access it with:
  ''' Display.BulkImportCellPhone.DisplayInsertUpdate
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportCellPhone
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Edit display for one bulk-import cell phone, built the same way as the work order edit
    ''' display.
    ''' </summary>
    Public Class DisplayInsertUpdate
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportCellPhone)

      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return InsertUpdate
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' ForExistingRecords gives the cell phone edit display the same read-only mode as every
        ' other edit display in the region.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
      End Sub

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' GUID is the edit display's sort key; the cell phone list sorts by Telephone_Number
          ' instead.
          Return {CAIRS.Common.Schema.BulkImportCellPhone.Fields.GUID.ToFN}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportCellPhone.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportCellPhone)

      ''' <summary>
      ''' List display for one project's cell phones.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Record lists such as this one use Fill_SkipGuidWithoutRelationship with Editable.
        Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Links each cell phone row to its project.
          Return CAIRS.Common.Schema.BulkImportCellPhone.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Telephone_Number is the readable sort key for cell phones, in the place Order_Number
          ' takes for work orders.
          Return {Common.Schema.BulkImportCellPhone.Fields.Telephone_Number.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Cell Phone Defaults, access it with:
  ''' Display.BulkImportProjectCellPhoneDefault.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectCellPhoneDefault
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportProjectCellPhoneDefault.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectCellPhoneDefault)

      ''' <summary>
      ''' Cell phone defaults exist only as a project-linked list.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Fill_SkipGuidField with Editable, matching the other default lists.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          Return CAIRS.Common.Schema.BulkImportProjectCellPhoneDefault.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Sorting by the parent link leaves rows of the same project with equal sort values.
          Return {Common.Schema.BulkImportProjectCellPhoneDefault.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Circuits, access it with:
  ''' Display.BulkImportCircuit.DisplayInsertUpdate
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportCircuit
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Edit display for one bulk-import circuit.
    ''' </summary>
    Public Class DisplayInsertUpdate
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportCircuit)

      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return InsertUpdate
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Same ForExistingRecords mode as the other edit displays.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
      End Sub

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' The circuit edit display orders by GUID, while the circuit list orders by
          ' Circuit_Name.
          Return {CAIRS.Common.Schema.BulkImportCircuit.Fields.GUID.ToFN}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class

    ''' <summary>
    ''' Display for Bulk Import Circuits, access it with:
    ''' Display.BulkImportCircuit.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportCircuit)

      ''' <summary>
      ''' List display for one project's circuits.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Circuit records use the record-list helper, Fill_SkipGuidWithoutRelationship.
        Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Parent link to the owning project through this schema's BulkImportProjectGUID.
          Return CAIRS.Common.Schema.BulkImportCircuit.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Circuit_Name is the readable key the circuit list is sorted by.
          Return {Common.Schema.BulkImportCircuit.Fields.Circuit_Name.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Circuit Defaults, access it with:
  ''' Display.BulkImportProjectCircuitDefault.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectCircuitDefault
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportProjectCircuitDefault.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectCircuitDefault)

      ''' <summary>
      ''' Circuit defaults exist only as a project-linked list.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Fill_SkipGuidField with Editable, as in the other default lists.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          Return CAIRS.Common.Schema.BulkImportProjectCircuitDefault.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Sort key equals the parent link field.
          Return {Common.Schema.BulkImportProjectCircuitDefault.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Hardware, access it with:
  ''' Display.BulkImportHardware.DisplayInsertUpdate
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportHardware
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Edit display for one bulk-import hardware record.
    ''' </summary>
    Public Class DisplayInsertUpdate
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportHardware)

      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return InsertUpdate
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' ForExistingRecords, as in every edit display in the region.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
      End Sub

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' GUID sort for the edit display; the hardware list uses Hardware_Identifier.
          Return {Common.Schema.BulkImportHardware.Fields.GUID.ToFN}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class

    ''' <summary>
    ''' Display for Bulk Import Hardware, access it with:
    ''' Display.BulkImportHardware.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportHardware)

      ''' <summary>
      ''' List display for one project's hardware records.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Hardware records use the record-list helper with Editable.
        Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Links each hardware row to its project.
          Return CAIRS.Common.Schema.BulkImportHardware.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Hardware_Identifier is the readable sort key for the hardware list.
          Return {Common.Schema.BulkImportHardware.Fields.Hardware_Identifier.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Hardware Defaults, access it with:
  ''' Display.BulkImportProjectHardwareDefault.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectHardwareDefault
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportProjectHardwareDefault.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectHardwareDefault)

      ''' <summary>
      ''' Hardware defaults exist only as a project-linked list.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Fill_SkipGuidField with Editable, matching the default lists.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          Return CAIRS.Common.Schema.BulkImportProjectHardwareDefault.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Sort key equals the parent link, so it does not order rows of one project among
          ' themselves.
          Return {Common.Schema.BulkImportProjectHardwareDefault.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Standard Directories, access it with:
  ''' Display.BulkImportStandardDirectory.DisplayInsertUpdate
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportStandardDirectory
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Edit display for one bulk-import standard directory.
    ''' </summary>
    Public Class DisplayInsertUpdate
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportStandardDirectory)

      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return InsertUpdate
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Same ForExistingRecords mode as the other edit displays.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
      End Sub

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' GUID sort for the edit display; the list sorts by Standard_Directory_Number.
          Return {CAIRS.Common.Schema.BulkImportStandardDirectory.Fields.GUID.ToFN}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class

    ''' <summary>
    ''' Display for Bulk Import Standard Directories, access it with:
    ''' Display.BulkImportStandardDirectory.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportStandardDirectory)

      ''' <summary>
      ''' List display for one project's standard directories.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Standard directories use the record-list helper with Editable.
        Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Parent link to the owning project.
          Return CAIRS.Common.Schema.BulkImportStandardDirectory.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Standard_Directory_Number is the sort key here and also for the Cisco and CALTETIX3C
          ' phone lists, so the three lists are ordered by the same kind of value.
          Return {Common.Schema.BulkImportStandardDirectory.Fields.Standard_Directory_Number.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Standard Directory Defaults, access it with:
  ''' Display.BulkImportProjectStandardDirectoryDefault.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectStandardDirectoryDefault
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportProjectStandardDirectoryDefault.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectStandardDirectoryDefault)

      ''' <summary>
      ''' Standard directory defaults exist only as a project-linked list.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Fill_SkipGuidField with Editable, as in the other default lists.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          Return CAIRS.Common.Schema.BulkImportProjectStandardDirectoryDefault.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Sort key equals the parent link field.
          Return {Common.Schema.BulkImportProjectStandardDirectoryDefault.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Cisco Phones, access it with:
  ''' Display.BulkImportCiscoPhone.DisplayInsertUpdate
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportCiscoPhone
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Edit display for one bulk-import Cisco phone.
    ''' </summary>
    Public Class DisplayInsertUpdate
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportCiscoPhone)

      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return InsertUpdate
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' ForExistingRecords, matching every other edit display.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
      End Sub

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' GUID sort for the Cisco edit display.
          Return {CAIRS.Common.Schema.BulkImportCiscoPhone.Fields.GUID.ToFN}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class

    ''' <summary>
    ''' Display for Bulk Import Cisco Phones, access it with:
    ''' Display.BulkImportCiscoPhone.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportCiscoPhone)

      ''' <summary>
      ''' List display for one project's Cisco phones.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' Cisco phones use the record-list helper with Editable, like the other record lists.
        Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Links each Cisco phone row to its project.
          Return CAIRS.Common.Schema.BulkImportCiscoPhone.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Cisco phones sort by Standard_Directory_Number, the same field name used by the
          ' standard directory list.
          Return {Common.Schema.BulkImportCiscoPhone.Fields.Standard_Directory_Number.ToFN()}
        End Get
      End Property

      ''' <summary>
      ''' The Cisco list keeps False, unlike the CALTETIX3C list that follows.
      ''' </summary>
      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import CALTETIX3C Phones, access it with:
  ''' Display.BulkImportCALTETIX3CPhone.DisplayInsertUpdate
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportCALTETIX3CPhone
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Edit display for one bulk-import CALTETIX3C phone.
    ''' </summary>
    Public Class DisplayInsertUpdate
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportCALTETIX3CPhone)

      ''' <summary>
      ''' InsertUpdate key for the CALTETIX3C edit display; its list sibling returns List.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return InsertUpdate
        End Get
      End Property

      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' CALTETIX3C edits use ForExistingRecords and keep SkipFillSchema False, unlike the CALTETIX3C list.
        Fill_SkipGuidField(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
      End Sub

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' GUID sort, as in every edit display here.
          Return {CAIRS.Common.Schema.BulkImportCALTETIX3CPhone.Fields.GUID.ToFN}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          Return False
        End Get
      End Property
    End Class

    ''' <summary>
    ''' Display for Bulk Import CALTETIX3C Phones, access it with:
    ''' Display.BulkImportCALTETIX3CPhone.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportCALTETIX3CPhone)

      ''' <summary>
      ''' List display for one project's CALTETIX3C phones.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      ''' <summary>
      ''' Same record-list helper and Editable mode as the Cisco list; only SkipFillSchema sets the
      ''' two lists apart.
      ''' </summary>
      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Links each CALTETIX3C phone row to its project.
          Return CAIRS.Common.Schema.BulkImportCALTETIX3CPhone.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' The CALTETIX3C list uses the same Standard_Directory_Number sort key as the Cisco phone
          ' list.
          Return {Common.Schema.BulkImportCALTETIX3CPhone.Fields.Standard_Directory_Number.ToFN()}
        End Get
      End Property

      ''' <summary>
      ''' Kept as an override rather than left to the base so the CALTETIX3C list's departure from its
      ''' sibling displays is stated in one place. Changing it back to False would make it match the
      ''' Cisco phone list.
      ''' </summary>
      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          ' This is the only display in this file whose SkipFillSchema returns True. Every other
          ' list and edit display, including the CALTETIX3C edit display above, returns False, so the
          ' CALTETIX3C list is handled differently wherever the base class reads this flag.
          Return True
        End Get
      End Property
    End Class
  End Class

  ''' <summary>
  ''' Display for Bulk Import Project Standard Set Defaults, access it with:
  ''' Display.BulkImportProjectStandardSetDefault.DisplayList
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class BulkImportProjectStandardSetDefault
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' Access it with:
    ''' Display.BulkImportProjectStandardSetDefault.DisplayList
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DisplayList
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.BulkImportProjectStandardSetDefault)

      ''' <summary>
      ''' Standard set defaults exist only as a project-linked list, the third list that adds
      ''' auto-fill entries and the only one with a per-field fill option.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return List
        End Get
      End Property

      ''' <summary>
      ''' Instead of a Fill_Skip helper, this list goes through Fill_CustomList, passing NewEditable
      ''' as the list-wide option together with a dictionary of per-field options keyed by ToFN
      ''' field names.
      ''' </summary>
      Public Overrides Sub Fill(displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData, displayKey As String)
        ' A fresh dictionary is built on every Fill call, so per-field options do not carry over
        ' from one call to the next.
        Dim fieldOptions As Dictionary(Of String, CustomListFieldOptions) = New Dictionary(Of String, CustomListFieldOptions)()
        ' SwitchGUID is the only field given its own option, NewReadOnlyForExisting; it is also
        ' among the fields GetAutoFillFields fills, so a maintainer changing one should check the
        ' other.
        fieldOptions.Add(Schema.BulkImportProjectStandardSetDefault.Fields.SwitchGUID.ToFN(), CustomListFieldOptions.NewReadOnlyForExisting())

        ' The NewEditable argument matches the Editable mode the other lists pass; a second field
        ' needing its own option needs another entry in fieldOptions before this call.
        Fill_CustomList(displaySchema, displayKey, CustomListFieldOptions.NewEditable(), fieldOptions)
      End Sub

      Public Overrides ReadOnly Property ParentGUIDFieldName As String
        Get
          ' Parent link to the owning project.
          Return CAIRS.Common.Schema.BulkImportProjectStandardSetDefault.Fields.BulkImportProjectGUID.ToFN
        End Get
      End Property

      Public Overrides ReadOnly Property OrderByFields As String()
        Get
          ' Sort key equals the parent link field.
          Return {Common.Schema.BulkImportProjectStandardSetDefault.Fields.BulkImportProjectGUID.ToFN()}
        End Get
      End Property

      Public Overrides ReadOnly Property SkipFillSchema As Boolean
        Get
          ' Returns False like the other default lists.
          Return False
        End Get
      End Property

      ''' <summary>
      ''' Adds SiteGUID, StandardSetTemplateGUID and SwitchGUID to the base auto-fill map under one
      ''' shared Always/False option.
      ''' </summary>
      Public Overrides Function GetAutoFillFields() As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
        ' Starts from the base map; none of the three names may already be in it, or Add throws
        ' ArgumentException.
        Dim dic As Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField) = MyBase.GetAutoFillFields()
        ' The single AutoFillField instance is shared by all three entries, so they carry
        ' identical settings.
        Dim PopulateOption As Interfaces.DisplayItemBase.AutoFillField = New Interfaces.DisplayItemBase.AutoFillField(Interfaces.DisplayItemBase.AutoFillField.FillOption.Always, False)
        dic.Add(CAIRS.Common.Schema.BulkImportProjectStandardSetDefault.Fields.SiteGUID.ToFN(), PopulateOption)
        dic.Add(CAIRS.Common.Schema.BulkImportProjectStandardSetDefault.Fields.StandardSetTemplateGUID.ToFN(), PopulateOption)
        ' With an empty base map the result holds three entries; a SwitchGUID entry already
        ' supplied by the base would make this Add throw after the first two were added.
        dic.Add(CAIRS.Common.Schema.BulkImportProjectStandardSetDefault.Fields.SwitchGUID.ToFN(), PopulateOption)
        Return dic
      End Function
    End Class
  End Class

#End Region

  ''' <summary>
  ''' Display for Ali File Transfer object access it with:
  ''' Display.AliFileTransfer.DisplayInsertUpdate
  ''' </summary>
  ''' <remarks></remarks>
  Partial Public Class AliFileTransfer
    Inherits Interfaces.DisplayClassBase

    ''' <summary>
    ''' The Ali file transfer edit display overrides only DisplayKey, so Fill, OrderByFields,
    ''' ParentGUIDFieldName and SkipFillSchema all come from DisplayItemBase.
    ''' </summary>
    Public Class DisplayInsertUpdate
      Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.AliFileTransfer)

      ''' <summary>
      ''' InsertUpdate key; no List display is declared for this type.
      ''' </summary>
      Public Overrides ReadOnly Property DisplayKey As String
        Get
          Return InsertUpdate
        End Get
      End Property

    End Class

  End Class

End Class
End Namespace
