' Declares the display descriptors for the record types tied to a PreventiveMaintenanceJob, all
' nested inside Keys: fifteen types, each with a DisplayInsertUpdate edit form and a DisplayList
' list over the same schema type through DisplayItemBase. A caller reads each descriptor through
' its overridden members. DisplayKey gives InsertUpdate or List, and Fill hands the incoming
' display schema and key to Fill_SkipGuidField with the ForExistingRecords setting. OrderByFields
' gives a one-column sort, and the lists add a ParentGUIDFieldName. The three Assoc types are
' bound to Schema tables, return False from SkipFillSchema and give an empty parent field; the
' twelve Schema.View types return True. No member keeps state: every value is rebuilt from Schema
' field constants through SchemaRef helpers on each read, so the members can be read in any order.
Option Explicit On
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.StringFieldTruncations
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

  Partial Public Class Keys


      Partial Public Class PreventiveMaintenanceJobLandRadioAssoc
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.PreventiveMaintenanceJobLandRadioAssoc)

          ''' <summary>
          ''' Every Fill in this file makes this same call with IsReadonly.ForExistingRecords, so
          ''' all these job-link screens share one read-only rule. A change made to one screen alone
          ''' puts its list and edit form out of step.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The three Assoc types sort by the job GUID rather than by an asset field. Rows for one
          ''' job stay together, but GUID order means nothing to a reader.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              ' The array literal builds a new array on every read, so a caller that changes the
              ' returned array does not change what the next read returns.
              Return {SchemaRef.Fn(Schema.PreventiveMaintenanceJobLandRadioAssoc.Fields.PreventiveMaintenanceJobGUID, False)}
            End Get
          End Property

          ''' <summary>
          ''' False for the three Assoc screens, which are bound to Schema tables. Every screen
          ''' bound to a Schema.View type returns True.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              ' This matches the False from the LandRadioAssoc list below, so both screens of this
              ' table give the same SkipFillSchema answer. Every Assoc pair in this file keeps
              ' that agreement.
              Return False
            End Get
          End Property

        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.PreventiveMaintenanceJobLandRadioAssoc)

          ''' <summary>
          ''' The list screen reports List as its key. The edit forms in this file report
          ''' InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              ' List is resolved by name from the enclosing scope or the base types, not typed as
              ' a literal. Every DisplayList in this file that declares a key returns this same
              ' member, so the key alone does not tell one type's list from another's.
              Return List
            End Get
          End Property

          ''' <summary>
          ''' VB names are case-insensitive, so inside Fill the name displayKey means the parameter,
          ''' which hides the DisplayKey property. Fill_SkipGuidField therefore receives the key the
          ''' caller passed, not the List value declared above.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The Assoc lists give an empty parent field, while each view-based list names its
          ''' PreventiveMaintenanceJobGUID column. No edit form in this file overrides this
          ''' property.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              ' String.Empty is a zero-length string, not Nothing. A caller that reads its length
              ' or joins it into text gets an empty value rather than a null reference.
              Return String.Empty
            End Get
          End Property

          ''' <summary>
          ''' The same expression as the edit form's OrderByFields. If the sort changes on only one
          ''' of the two screens, this job's rows are ordered differently on the list and on the
          ''' form.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.PreventiveMaintenanceJobLandRadioAssoc.Fields.PreventiveMaintenanceJobGUID, False)}
            End Get
          End Property

          ''' <summary>
          ''' False here as well. Both SkipFillSchema values of each Assoc type agree throughout
          ''' this file.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return False
            End Get
          End Property

        End Class

      End Class
      Partial Public Class PreventiveMaintenanceJobAS5300Assoc
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.PreventiveMaintenanceJobAS5300Assoc)

          ''' <summary>
          ''' This edit form declares InsertUpdate as its key explicitly, as every other edit form
          ''' in this file does.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              ' InsertUpdate is resolved by name just as List is. For one type, the edit form and
              ' list differ only in this key and in the ParentGUIDFieldName that the list adds.
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same call as in this type's DisplayList, so both AS5300Assoc screens go through
          ''' Fill_SkipGuidField with one read-only setting and with the key the caller passes.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The sort field matches the list below, so the edit form and the list order rows the
          ''' same way.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              ' The constant comes from the Schema.PreventiveMaintenanceJobAS5300Assoc table's own
              ' Fields, so plain Fn names it. Every SchemaRef call in this file passes False as
              ' its second argument.
              Return {SchemaRef.Fn(Schema.PreventiveMaintenanceJobAS5300Assoc.Fields.PreventiveMaintenanceJobGUID, False)}
            End Get
          End Property
          ''' <summary>
          ''' False, as on the other two Assoc edit forms. Changing it on this form alone would make
          ''' it differ from its own list and from the other Assoc forms.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return False
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.PreventiveMaintenanceJobAS5300Assoc)

          ''' <summary>
          ''' Because every list returns List, the enclosing Assoc class tells the types apart, not
          ''' this key.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Here too the displayKey parameter, not this class's DisplayKey property, is what gets
          ''' passed on. A caller that supplies another key sees that key reach Fill_SkipGuidField.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Empty, as in the other Assoc lists. The job GUID is used only as the sort field.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              ' A caller that asks this list for its parent column gets a zero-length string
              ' rather than Nothing, the same as the LandRadioAssoc list.
              Return String.Empty
            End Get
          End Property

          ''' <summary>
          ''' A one-element array built from the Assoc table's Fields. The edit form above returns
          ''' an array with equal contents, but it is a separate array.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.PreventiveMaintenanceJobAS5300Assoc.Fields.PreventiveMaintenanceJobGUID, False)}
            End Get
          End Property

          ''' <summary>
          ''' False, so the AS5300Assoc list gives the same SkipFillSchema answer as its edit form.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return False
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobCiscoAssoc
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.PreventiveMaintenanceJobCiscoAssoc)

          ''' <summary>
          ''' The CiscoAssoc edit form declares InsertUpdate, as the AS5300Assoc edit form does.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' Same parameters and same ForExistingRecords argument as the Cisco list's Fill, so both
          ''' Cisco screens share one read-only setting.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Sorted by job GUID, the same as the other two Assoc types.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              ' The list's OrderByFields refers to this same Fields constant, so a rename of the
              ' Cisco table's job column in Schema reaches both sorts together.
              Return {SchemaRef.Fn(Schema.PreventiveMaintenanceJobCiscoAssoc.Fields.PreventiveMaintenanceJobGUID, False)}
            End Get
          End Property
          ''' <summary>
          ''' False, because the bound type Schema.PreventiveMaintenanceJobCiscoAssoc is a table and
          ''' not a Schema.View type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return False
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.PreventiveMaintenanceJobCiscoAssoc)

          ''' <summary>
          ''' The same List key that every list declaring one in this file returns.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Passes the caller's displayKey on unchanged, as each Fill in this file does.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Empty, as in the other Assoc lists.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return String.Empty
            End Get
          End Property

          ''' <summary>
          ''' The job-GUID sort is identical to the Cisco edit form's, so the list and the form
          ''' order rows alike.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.PreventiveMaintenanceJobCiscoAssoc.Fields.PreventiveMaintenanceJobGUID, False)}
            End Get
          End Property

          ''' <summary>
          ''' The last False in the file. Every SkipFillSchema declared after this one returns True,
          ''' because every remaining screen is bound to a Schema.View type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return False
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobCircuits
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobCircuits)

          ''' <summary>
          ''' From here on each edit form is bound to a Schema.View type but still declares
          ''' InsertUpdate. The key alone therefore does not show whether a screen sits on a table
          ''' or on a view.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' Views go through the same Fill_SkipGuidField call as the Assoc tables. Fill itself
          ''' does not differ between the two groups; SkipFillSchema, the sort field and the parent
          ''' field do.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Circuit_Name is also the list's sort field. Keep both arrays the same if either
          ''' changes.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              ' Circuit_Name is in the view's own Fields, so Fn names it directly, with no
              ' table-specific helper.
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCircuits.Fields.Circuit_Name, False)}
            End Get
          End Property
          ''' <summary>
          ''' True for this view and for every other Schema.View screen below.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobCircuits)

          ''' <summary>
          ''' The Circuits list declares List, while the Circuits edit form above declares
          ''' InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Identical to the Circuits edit form's Fill. The two Circuits screens differ only in
          ''' DisplayKey and in the ParentGUIDFieldName that this list adds.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The parent field comes from the view's own Fields through Fn. The Hardware,
          ''' StandardSetDevice and StandardSetImportProject lists use FnAdditional instead.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCircuits.Fields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The same Circuit_Name array as the edit form. It has one entry, so circuits with equal
          ''' names get no further ordering from this property.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCircuits.Fields.Circuit_Name, False)}
            End Get
          End Property

          ''' <summary>
          ''' True on both Circuits screens, matching their Schema.View binding.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobCellPhones
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobCellPhones)

          ''' <summary>
          ''' The CellPhones edit form declares InsertUpdate, like every edit form in this file that
          ''' declares a key.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' Passes the same three arguments as the CellPhones list's Fill.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Sorting by Telephone_Number is shared with the list below.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              ' Telephone_Number is read from this view's Fields, so plain Fn names it.
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCellPhones.Fields.Telephone_Number, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, because Schema.View.PreventiveMaintenanceJobCellPhones is a view type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobCellPhones)

          ''' <summary>
          ''' Only DisplayKey and ParentGUIDFieldName set this list apart from the CellPhones edit
          ''' form; its Fill, its sort and its SkipFillSchema match the form's.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' The same call as in the CellPhones edit form's Fill.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Names the view's PreventiveMaintenanceJobGUID through Fn. Circuits, CellPhones,
          ''' SetDevices, Accounts, Subscribers, AuthCodes, GenTask and LandRadio all follow this
          ''' pattern; the other three views use FnAdditional.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCellPhones.Fields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The Telephone_Number sort, with the same one entry as the edit form's array.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCellPhones.Fields.Telephone_Number, False)}
            End Get
          End Property

          ''' <summary>
          ''' True, as on the CellPhones edit form.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobSetDevices
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobSetDevices)

          ''' <summary>
          ''' The SetDevices edit form declares InsertUpdate.
          ''' Schema.View.PreventiveMaintenanceJobSetDevices is a different type from the
          ''' StandardSetDevice view further down.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill call as in the SetDevices list.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Primary_Number is the only sort field, so rows with the same number have no further
          ''' ordering from this array.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobSetDevices.Fields.Primary_Number, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, because Schema.View.PreventiveMaintenanceJobSetDevices is a view type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobSetDevices)

          ''' <summary>
          ''' This list declares List. The StandardSetDevice list declares the same key with other
          ''' field helpers, so keep the two classes apart when editing.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the SetDevices edit form's.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' SetDevices reads its job GUID from the view's own Fields through Fn, while
          ''' StandardSetDevice reads it from AdditionalFields through FnAdditional. The two
          ''' patterns refer to constants in different members and cannot be swapped.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobSetDevices.Fields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The Primary_Number sort, with the same single entry as the edit form's array.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobSetDevices.Fields.Primary_Number, False)}
            End Get
          End Property

          ''' <summary>
          ''' True on both SetDevices screens.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobAccounts
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobAccounts)

          ''' <summary>
          ''' The Accounts edit form declares InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill arguments as in the Accounts list.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Account_Number is the sort field for both the list and the edit form.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAccounts.Fields.Account_Number, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, as on every screen bound to a Schema.View type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobAccounts)

          ''' <summary>
          ''' The Accounts list declares List.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the Accounts edit form's.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The job GUID comes from the Accounts view's own Fields through Fn.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAccounts.Fields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The Account_Number sort, as on the edit form. The array has one element, so equal
          ''' account numbers get no further ordering here.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAccounts.Fields.Account_Number, False)}
            End Get
          End Property

          ''' <summary>
          ''' True for the Accounts list.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobSubscribers
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobSubscribers)

          ''' <summary>
          ''' The Subscribers edit form declares InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill arguments as in the Subscribers list.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              ' Last_Name is the only entry, so subscribers with the same last name have no second
              ' sort key here.
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobSubscribers.Fields.Last_Name, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, because Subscribers is bound to a view type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobSubscribers)

          ''' <summary>
          ''' The Subscribers list declares List.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the Subscribers edit form's.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The Subscribers job GUID is in the view's own Fields and is named through Fn.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobSubscribers.Fields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The same single Last_Name entry that the edit form returns.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobSubscribers.Fields.Last_Name, False)}
            End Get
          End Property
          ''' <summary>
          ''' True for the Subscribers list.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobHardware
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobHardware)

          ''' <summary>
          ''' The Hardware edit form declares InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill as in the Hardware list. Taking the sort field from another schema below
          ''' does not change the arguments passed here.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The sort field is taken from Schema.Hardware.Fields rather than from this view's
          ''' Fields, so it goes through SchemaRef.FnHardware and not Fn.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              ' If Hardware_Identifier is renamed or moved in Schema.Hardware, this line and the
              ' list's sort field both need the same change.
              Return {SchemaRef.FnHardware(Schema.Hardware.Fields.Hardware_Identifier, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, matching the view type Schema.View.PreventiveMaintenanceJobHardware, even though
          ''' the sort field is named from Schema.Hardware.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobHardware)

          ''' <summary>
          ''' The Hardware list declares List.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the Hardware edit form's.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The job GUID is listed under this view's AdditionalFields, not its Fields, so it is
          ''' named through FnAdditional.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              ' Hardware is the first of three views, with StandardSetDevice and
              ' StandardSetImportProject, whose list reads the job GUID from AdditionalFields.
              ' Changing how FnAdditional names a field reaches all three lists.
              Return SchemaRef.FnAdditional(Schema.View.PreventiveMaintenanceJobHardware.AdditionalFields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The sort uses FnHardware with Schema.Hardware.Fields, while the parent field above
          ''' uses FnAdditional with the view's AdditionalFields. This list therefore draws on two
          ''' different field sets.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.FnHardware(Schema.Hardware.Fields.Hardware_Identifier, False)}
            End Get
          End Property

          ''' <summary>
          ''' True for the Hardware list.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobStandardSetDevice
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobStandardSetDevice)

          ''' <summary>
          ''' The StandardSetDevice edit form declares InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill as in the StandardSetDevice list.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The sort field belongs to Schema.StandardSetDevice, not to this view, and goes through
          ''' SchemaRef.FnStandardSetDevice.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.FnStandardSetDevice(Schema.StandardSetDevice.Fields.Set_Device_Identifier, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, because the bound type is a Schema.View type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobStandardSetDevice)

          ''' <summary>
          ''' The StandardSetDevice list declares List.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the StandardSetDevice edit form's.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' As with Hardware, the job GUID sits in AdditionalFields and is named through
          ''' FnAdditional.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.FnAdditional(Schema.View.PreventiveMaintenanceJobStandardSetDevice.AdditionalFields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The same FnStandardSetDevice call as the edit form, so both screens sort by
          ''' Set_Device_Identifier.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.FnStandardSetDevice(Schema.StandardSetDevice.Fields.Set_Device_Identifier, False)}
            End Get
          End Property

          ''' <summary>
          ''' True for the StandardSetDevice list.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobStandardSetImportProject
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobStandardSetImportProject)

          ''' <summary>
          ''' The StandardSetImportProject edit form declares InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill as in the StandardSetImportProject list.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The sort field comes from Schema.BulkImportProject.Fields but is passed to
          ''' SchemaRef.FnStandardSetImportProject. The type of the field and the helper must stay
          ''' matched.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.FnStandardSetImportProject(Schema.BulkImportProject.Fields.Import_Project_Identifier, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, because this screen is bound to a Schema.View type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobStandardSetImportProject)

          ''' <summary>
          ''' The StandardSetImportProject list declares List.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the edit form's above.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The job GUID sits in AdditionalFields, as for Hardware and StandardSetDevice.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.FnAdditional(Schema.View.PreventiveMaintenanceJobStandardSetImportProject.AdditionalFields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' Same field and helper as the edit form's sort.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.FnStandardSetImportProject(Schema.BulkImportProject.Fields.Import_Project_Identifier, False)}
            End Get
          End Property

          ''' <summary>
          ''' True for the StandardSetImportProject list.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobAuthCodes
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobAuthCodes)

          ''' <summary>
          ''' The AuthCodes edit form declares InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill as in the AuthCodes list.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Authorization_Code is the sort field on both screens.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAuthCodes.Fields.Authorization_Code, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, because AuthCodes is bound to a view type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobAuthCodes)

          ''' <summary>
          ''' The AuthCodes list declares List.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the AuthCodes edit form's.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The parent field is taken from the view's Fields through Fn, as for Circuits and
          ''' AuthCodes.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAuthCodes.Fields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The Authorization_Code sort, with the same array contents as the edit form's.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAuthCodes.Fields.Authorization_Code, False)}
            End Get
          End Property

          ''' <summary>
          ''' True for the AuthCodes list.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class

      Partial Public Class PreventiveMaintenanceJobGenTask
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobGenTask)

          ''' <summary>
          ''' The GenTask edit form declares InsertUpdate.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill as in the GenTask list.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Task_Name is the only sort key, so tasks with the same name have no further ordering
          ''' from this array.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobGenTask.Fields.Task_Name, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, because GenTask is bound to a view type.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobGenTask)

          ''' <summary>
          ''' The GenTask list declares List.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the GenTask edit form's.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' The job GUID comes from the GenTask view's own Fields through Fn.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobGenTask.Fields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The Task_Name sort, equal to the edit form's.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobGenTask.Fields.Task_Name, False)}
            End Get
          End Property

          ''' <summary>
          ''' True for the GenTask list.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class
      Partial Public Class PreventiveMaintenanceJobLandRadio
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobLandRadio)

          ''' <summary>
          ''' InsertUpdate for the LandRadio view's edit form. This screen is separate from the
          ''' LandRadioAssoc table screens at the top of Keys.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill as in the LandRadio list.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' This view sorts by Radio_Serial_Number, while PreventiveMaintenanceJobLandRadioAssoc
          ''' sorts by job GUID. The two settings are independent.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobLandRadio.Fields.Radio_Serial_Number, False)}
            End Get
          End Property
          ''' <summary>
          ''' True here, but False for LandRadioAssoc. The two LandRadio types differ in being bound
          ''' to a view or to a table.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobLandRadio)

          ''' <summary>
          ''' The LandRadio list declares List.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return List
            End Get
          End Property

          ''' <summary>
          ''' Fill matches the LandRadio edit form's.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Unlike the LandRadioAssoc list, which gives an empty parent field, this list names the
          ''' view's PreventiveMaintenanceJobGUID column.
          ''' </summary>
          Public Overrides ReadOnly Property ParentGUIDFieldName As String
            Get
              Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobLandRadio.Fields.PreventiveMaintenanceJobGUID, False)
            End Get
          End Property

          ''' <summary>
          ''' The Radio_Serial_Number sort, as on the edit form.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobLandRadio.Fields.Radio_Serial_Number, False)}
            End Get
          End Property

          ''' <summary>
          ''' True for the LandRadio list.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property

        End Class

      End Class
      Partial Public Class PreventiveMaintenanceJobAS5300
        Inherits DisplayClassBase
        Partial Public Class DisplayInsertUpdate
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobAS5300)

          ''' <summary>
          ''' InsertUpdate for the AS5300 view's edit form, which is separate from the AS5300Assoc
          ''' table screens.
          ''' </summary>
          Public Overrides ReadOnly Property DisplayKey As String
            Get
              Return InsertUpdate
            End Get
          End Property

          ''' <summary>
          ''' The same Fill call as every other screen here. The AS5300 DisplayList below declares
          ''' no members in this block, so within this class only this edit form sets these values
          ''' for the AS5300 view.
          ''' </summary>
          Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          End Sub

          ''' <summary>
          ''' Directory_Number sorts this view, while PreventiveMaintenanceJobAS5300Assoc sorts by
          ''' job GUID.
          ''' </summary>
          Public Overrides ReadOnly Property OrderByFields As String()
            Get
              Return {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAS5300.Fields.Directory_Number, False)}
            End Get
          End Property
          ''' <summary>
          ''' True, matching the other view-based edit forms.
          ''' </summary>
          Public Overrides ReadOnly Property SkipFillSchema As Boolean
            Get
              Return True
            End Get
          End Property
        End Class

        Partial Public Class DisplayList
          Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobAS5300)

        End Class

      End Class

  End Class

End Namespace
