' Declares display definitions for work-order related schemas and views, each a nested class
' deriving from DisplayItemBase(Of T) that ties one schema type to a display key such as List,
' InsertUpdate or MenuList. Each definition overrides the same small set of hooks: Fill populates
' the DisplaySchemaData by delegating to an inherited helper, while ParentGUIDFieldName,
' OrderByFields and SkipFillSchema return constant answers. Forms that need per-column behaviour
' build a dictionary from column name to CustomListFieldOptions and pass it to Fill_CustomList.
' The order and trouble insert forms share one abstract base and differ only in their key.
Imports Unique.CAIRS.Common.CairsBO
Imports Unique.CAIRS.Common.ChangeManagement.Schema
Imports Unique.CAIRS.Common.Deployment.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.OutBound.Schema
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase
Imports Unique.CUtil.Model
Imports Unique.CUtil.Utilities

Namespace Display

  Partial Public Class Keys

    Partial Public Class WorkOrderAdjustable
      Inherits DisplayClassBase

      Partial Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.View.WorkOrderAdjustable)
        ''' <summary>
        ''' Builds a new dictionary on every call, so a caller may change the returned map without
        ''' affecting later calls. Forty columns are listed: nine location, party, contact and
        ''' category columns, the thirty Order_Trouble_Misc columns, then TCOGuid. Dictionary.Add
        ''' throws ArgumentException on a repeated key, so listing a column twice makes every call
        ''' to this method fail.
        ''' </summary>
        Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, AutoFillField)
          Dim retval As New Dictionary(Of String, AutoFillField)
          ' A single AutoFillField, built with FillOption.Always and False, is the value of every
          ' entry in the map. A column that needs different behaviour should get its own instance
          ' rather than a change to this shared one.
          Dim autoFillCreateOnly As New AutoFillField(AutoFillField.FillOption.Always, False)

          ' Keys come from the one-argument form of SchemaRef.Fn, as do this class's parent and
          ' order-by names. Most other classes in this file pass False as a second argument
          ' instead.
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.SiteGUID), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.BuildingGUID), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.SwitchGUID), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.OrganizationGUID), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.SubscriberGUID), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.AccountGUID), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Contact_Name), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Contact_Phone), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.WorkOrderCategoryGUID), autoFillCreateOnly)

          ' The thirty numbered miscellaneous columns, 1 through 30, all take the shared setting.
          ' A new numbered column needs its own Add call here, because nothing loops over the
          ' numbers.
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_1), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_2), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_3), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_4), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_5), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_6), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_7), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_8), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_9), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_10), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_11), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_12), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_13), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_14), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_15), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_16), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_17), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_18), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_19), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_20), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_21), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_22), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_23), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_24), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_25), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_26), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_27), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_28), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_29), autoFillCreateOnly)
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_30), autoFillCreateOnly)

          ' TCOGuid is added last. The order of Add calls has no effect on lookups by key.
          retval.Add(SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.TCOGuid), autoFillCreateOnly)

          Return retval
        End Function
        ''' <summary>
        ''' Names the record's own GUID column as the parent column. Most lists in this file return
        ''' either an empty name or a foreign-key column instead.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            Return SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.GUID)
          End Get
        End Property
        ''' <summary>
        ''' Sorts by the GUID column alone and adds no direction suffix.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            Return {SchemaRef.Fn(Schema.View.WorkOrderAdjustable.Fields.GUID)}

          End Get
        End Property
        ''' <summary>
        ''' Returns False. In this file only the report custom-field list, the note menu list, the
        ''' related orders-and-troubles list and the equipment-service list return True.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class WorkOrderReport
      Inherits DisplayClassBase

      ''' <summary>
      ''' Custom-field list over WorkOrderCustomFieldView. Its key is ListCustomFields, not the
      ''' plain List key used by the other lists.
      ''' </summary>
      Public Class DisplayListCustomFields
        Inherits DisplayItemBase(Of WorkOrderCustomFieldView)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return ListCustomFields
          End Get
        End Property

        ''' <summary>
        ''' Fills the schema through the custom-list helper rather than the GUID-skipping helper
        ''' that most lists here use.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          Dim fieldOptionsCustom As CustomListFieldOptions = CustomListFieldOptions.NewHiddenReadOnlyForExisting
          Dim customFieldMap As New Dictionary(Of String, CustomListFieldOptions)
          ' The map passed here is empty, so no column gets per-field options. The only options
          ' supplied are NewReadOnlyForExisting, given for the list as a whole.
          Me.Fill_CustomList(
              displaySchema,
              displayKey,
              CustomListFieldOptions.NewReadOnlyForExisting,
              customFieldMap)
        End Sub

        ''' <summary>
        ''' Returns an empty name, so this list declares no parent column.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            Return String.Empty
          End Get
        End Property

        ''' <summary>
        ''' Appending " DESC" to the Open_Date name requests descending order, putting the latest
        ''' open dates first. The suffix is concatenated after SchemaRef.Fn builds the name, so the
        ''' space before DESC is required.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            Return {SchemaRef.Fn(WorkOrderCustomFieldView.Fields.Open_Date, False) & " DESC"}
          End Get
        End Property

        ''' <summary>
        ''' One of the four definitions in this file that return True for this property.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return True
          End Get
        End Property

      End Class

    End Class

    Partial Public Class WorkOrderCategory
      Inherits DisplayClassBase

      ''' <summary>
      ''' Insert/update form for work-order categories, paired with the category list below.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.WorkOrderCategory)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Delegates to Fill_SkipGuidField with IsReadonly.Editable, and the category list makes
        ''' the same call. A change meant for only one of the two forms must replace this call here,
        ''' not alter the shared helper.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Sorts categories by their Work_Order_Category value, the same order the category
            ' list uses.
            Return {SchemaRef.Fn(Schema.WorkOrderCategory.Fields.Work_Order_Category, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.WorkOrderCategory)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' Same editable fill as the category insert form above.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            ' Empty parent name: the category list is not filtered by any parent record column.
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            Return {SchemaRef.Fn(Schema.WorkOrderCategory.Fields.Work_Order_Category, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class WorkOrderLogTime
      Inherits DisplayClassBase

      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.WorkOrderLogTime)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Uses the same editable GUID-skipping fill as the log-time list below.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Orders time entries by Date_Added with no direction suffix, unlike the DESC-sorted
            ' lists elsewhere in this file.
            Return {SchemaRef.Fn(Schema.WorkOrderLogTime.Fields.Date_Added, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.WorkOrderLogTime)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' Passes IsReadonly.Editable, so this list is filled with the same option as the insert
          ' form, not the ForExistingRecords option used by most other lists.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            ' Names WorkOrderGUID as the parent column, which ties each log-time row in this list
            ' to its work order.
            Return SchemaRef.Fn(Schema.WorkOrderLogTime.Fields.WorkOrderGUID, False)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Same Date_Added ordering as the log-time insert form.
            Return {SchemaRef.Fn(Schema.WorkOrderLogTime.Fields.Date_Added, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class WorkOrderNote
      Inherits DisplayClassBase

      ''' <summary>
      ''' Menu list over the WorkOrderNoteList view, keyed by MenuList.
      ''' </summary>
      Public Class DisplayMenuList
        Inherits DisplayItemBase(Of WorkOrderNoteList)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return MenuList
          End Get
        End Property

        ''' <summary>
        ''' Uses Fill_SkipGuidDataType instead of Fill_SkipGuidField, with ForExistingRecords, and
        ''' then limits the list by site.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
          ' Applied after the fill call, this passes the view's SiteGUID field item together with
          ' the flags False and True. The site limit is the only extra setting this file places on
          ' a schema after filling it.
          displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(WorkOrderNoteList.Fields.SiteGUID), False, True)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            ' Empty parent name: notes here are not filtered by a parent column.
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Newest notes first: Note_Date_and_Time with a DESC suffix appended after the name is
            ' built.
            Return {SchemaRef.Fn(WorkOrderNoteList.Fields.Note_Date_and_Time, False) & " DESC"}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return True
          End Get
        End Property

      End Class

    End Class

    Partial Public Class RelatedOrdersAndTroubles
      Inherits DisplayClassBase

      Public Class DisplayList
        Inherits DisplayItemBase(Of View.RelatedOrdersAndTroubles)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' Filled read-only for existing records through the GUID-skipping helper.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Uses the one-argument SchemaRef.Fn, like WorkOrderAdjustable, and sorts by
            ' WorkOrderNumber with no direction suffix.
            Return {SchemaRef.Fn(View.RelatedOrdersAndTroubles.Fields.WorkOrderNumber)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return True
          End Get
        End Property

      End Class

    End Class

    Partial Public Class EmailTemplate
      Inherits DisplayClassBase

      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.EmailTemplate)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Gives per-field options to Subject and Body and hands them to Fill_CustomList, together
        ''' with separate options for the form as a whole.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          Dim customListFieldOptions As CustomListFieldOptions = CustomListFieldOptions.NewEditable
          ' NewReadOnlyForExisting is passed for the form as a whole, while the map below gives
          ' Subject and Body NewEditable. These two columns are the mapped exceptions to the
          ' form-wide options.
          Dim customListParentOptions As CustomListFieldOptions = CustomListFieldOptions.NewReadOnlyForExisting
          Dim customFieldMap As New Dictionary(Of String, CustomListFieldOptions)
          ' Dictionary.Add throws on a repeated key, so each column can be mapped only once. Both
          ' entries share the one NewEditable instance created above.
          customFieldMap.Add(SchemaRef.Fn(Schema.EmailTemplate.Fields.Subject, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.EmailTemplate.Fields.Body, False), customListFieldOptions)
          Me.Fill_CustomList(displaySchema, displayKey, customListParentOptions, customFieldMap)
        End Sub

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' The insert form sorts by GUID, while the email-template list sorts by Event.
            Return {SchemaRef.Fn(Schema.EmailTemplate.Fields.GUID, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.EmailTemplate)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' The list uses the GUID-skipping helper with ForExistingRecords, unlike the custom-list
          ' fill of the insert form above.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Orders templates by the Event column.
            Return {SchemaRef.Fn(Schema.EmailTemplate.Fields.Event, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class WorkOrderCustomBO
      Inherits DisplayClassBase

      ' InsertUpdate Order and Trouble share table and DO. They differ on Business Object only...
      Public MustInherit Class DisplayInsertUpdateBase
        Inherits DisplayItemBase(Of Schema.WorkOrderMain)

        ''' <summary>
        ''' Protected constructor, so only the order and trouble subclasses below create this form.
        ''' </summary>
        Protected Sub New()

        End Sub

        ''' <summary>
        ''' Hides fifteen WorkOrderMain columns and passes NewEditable for the rest of the form. The
        ''' hidden columns cover workflow, order numbers, due date, description, portal request,
        ''' both creator columns, the user and system open and close dates, status, time frame and
        ''' the trouble flag. Both subclasses inherit this fill unchanged.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' One NewHidden options object is the value for every mapped column.
          Dim customListFieldOptions As CustomListFieldOptions = CustomListFieldOptions.NewHidden
          Dim customFieldMap As New Dictionary(Of String, CustomListFieldOptions)
          ' Adding a column already in the map throws ArgumentException from Dictionary.Add. Check
          ' the list before mapping a new column here.
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.WorkFlowGUID, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Number, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Alternate_Order_Number, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Due_Date, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Description, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Portal_Request, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Created_By_User_GUID, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Portal_Created_By_Subscriber_GUID, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Open_Date, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.System_Open_Date, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Close_Date, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.System_Close_Date, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Current_Status, False), customListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.Current_Time_Frame, False), customListFieldOptions)
          ' IsTroubleTicket is hidden on both the order form and the trouble form, because they
          ' share this fill.
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderMain.Fields.IsTroubleTicket, False), customListFieldOptions)
          Me.Fill_CustomList(
              displaySchema,
              displayKey,
              CustomListFieldOptions.NewEditable,
              customFieldMap)
        End Sub

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Both subclasses sort by GUID, since neither overrides this property.
            Return {SchemaRef.Fn(Schema.WorkOrderMain.Fields.GUID, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Order form: inherits the hidden-column fill, the sort order and SkipFillSchema, and
      ''' supplies only the InsertUpdateOrder key.
      ''' </summary>
      Public Class DisplayInsertUpdateOrder
        Inherits DisplayInsertUpdateBase

        Public Sub New()

        End Sub

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return InsertUpdateOrder
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Trouble form: identical to the order form except for the InsertUpdateTrouble key.
      ''' </summary>
      Public Class DisplayInsertUpdateTrouble
        Inherits DisplayInsertUpdateBase

        Public Sub New()

        End Sub

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return InsertUpdateTrouble
          End Get
        End Property

      End Class

    End Class

    Partial Public Class OrderEquipmentServiceView
      Inherits DisplayClassBase

      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.View.OrderEquipmentServiceView)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' Filled read-only for existing records through the GUID-skipping helper.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            ' Empty parent name: no parent column filters this list.
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' The suffix is written in lowercase as " desc", but it requests the same
            ' newest-Open_Date-first direction as the DESC suffixes elsewhere.
            Return {SchemaRef.Fn(Schema.View.OrderEquipmentServiceView.Fields.Open_Date, False) & " desc"}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return True
          End Get
        End Property

      End Class

    End Class

    Partial Public Class WorkOrderExternalSystemSync
      Inherits DisplayClassBase

      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of WorkOrderExternalSystemSyncMain)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' The insert form for sync records is filled editable.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Sorts by System_Name, the same order the sync list uses.
            Return {SchemaRef.Fn(WorkOrderExternalSystemSyncMain.Fields.System_Name, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits DisplayItemBase(Of WorkOrderExternalSystemSyncMain)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' The sync list is filled with ForExistingRecords, not the Editable option used by its
          ' insert form.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            ' Empty parent name: sync records are listed without a parent filter.
            Return String.Empty
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            Return {SchemaRef.Fn(WorkOrderExternalSystemSyncMain.Fields.System_Name, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class WorkOrderExternalSystemSyncFieldMap
      Inherits DisplayClassBase

      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.WorkOrderExternalSystemSyncFieldMap)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Hides the WorkOrderExternalSystemSyncMainGUID column and passes NewEditable for the rest
        ''' of the form. The field-map list below uses that same column as its parent column.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          Dim customFieldMap As New Dictionary(Of String, CustomListFieldOptions)
          ' NewHidden is created inline here rather than held in a local, because only one column
          ' is mapped.
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderExternalSystemSyncFieldMap.Fields.WorkOrderExternalSystemSyncMainGUID, False), CustomListFieldOptions.NewHidden)
          Me.Fill_CustomList(
              displaySchema,
              displayKey,
              CustomListFieldOptions.NewEditable,
              customFieldMap)
        End Sub

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Sorts by Alternate_Order_Number, the same column the field-map list uses.
            Return {SchemaRef.Fn(Schema.WorkOrderExternalSystemSyncFieldMap.Fields.Alternate_Order_Number, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.WorkOrderExternalSystemSyncFieldMap)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' The field-map list is filled editable, like its insert form, rather than with
          ' ForExistingRecords.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName As String
          Get
            ' Field-map rows are tied to their sync record through
            ' WorkOrderExternalSystemSyncMainGUID, the column the insert form hides.
            Return SchemaRef.Fn(Schema.WorkOrderExternalSystemSyncFieldMap.Fields.WorkOrderExternalSystemSyncMainGUID, False)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            Return {SchemaRef.Fn(Schema.WorkOrderExternalSystemSyncFieldMap.Fields.Alternate_Order_Number, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class WorkOrderExternalSystemSyncFieldDefault
      Inherits DisplayClassBase

      Public Class DisplayInsertUpdate
        Inherits DisplayItemBase(Of Schema.WorkOrderExternalSystemSyncFieldDefault)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Same pattern as the field-map insert form: the sync-main GUID column is hidden with
        ''' NewHidden, and NewEditable is passed for the form as a whole.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          Dim customFieldMap As New Dictionary(Of String, CustomListFieldOptions)
          customFieldMap.Add(SchemaRef.Fn(Schema.WorkOrderExternalSystemSyncFieldDefault.Fields.WorkOrderExternalSystemSyncMainGUID, False), CustomListFieldOptions.NewHidden)
          Me.Fill_CustomList(
              displaySchema,
              displayKey,
              CustomListFieldOptions.NewEditable,
              customFieldMap)
        End Sub

        Public Overrides ReadOnly Property OrderByFields As String()
          Get
            ' Sorts by Alternate_Order_Number, matching the field-map forms.
            Return {SchemaRef.Fn(Schema.WorkOrderExternalSystemSyncFieldDefault.Fields.Alternate_Order_Number, False)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Partial Public Class DisplayList
        Inherits DisplayItemBase(Of Schema.WorkOrderExternalSystemSyncFieldDefault)

        Public Overrides ReadOnly Property DisplayKey As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As DisplaySchemaData, displayKey As String)
          ' The field-default list is filled editable through the GUID-skipping helper, unlike the
          ' ForExistingRecords sync list.
          Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
        End Sub

      End Class

    End Class

  End Class
End Namespace
