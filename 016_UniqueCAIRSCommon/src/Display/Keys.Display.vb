' Builds display schemas for call lists, call-type summaries and dial-rate-zone screens. Each
' nested class maps display key strings to a fill routine. The routine picks a source schema or
' view and adds one display-table entry per field through Keys.Fill__SingleField, giving each
' entry a visibility and a read-only setting. Callers go through the FillDisplaySchema override,
' which dispatches on the key and passes any key it does not recognise to
' ThrowDisplayItemClassNotFoundException. All state moves through the DisplaySchemaData argument:
' SourceSchema is set first, field entries follow, and DisplayTable.TableName is set last.
Namespace Display
Partial Public Class Keys
	Partial Public Class PortalManagerCalls
		Inherits Interfaces.DisplayClassBase

		#Region " Display Item Keys "

		''' <summary>List of calls from Manager's point of view.</summary>
		Public Const List = "PortalManagerCalls.List"
		''' <summary>List of calls from Manager's point of view expanded with AccountGuid.</summary>
		Public Const ListWithAccountGuid = "PortalManagerCalls.List.WithAccount"

		#End Region

		''' <summary>
		''' Returns DisplayClassName unchanged, so the friendly name and the internal class name are
		''' always the same string.
		''' </summary>
		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property

		#Region " FillDisplaySchema "

		''' <summary>
		''' Base-class entry point; it only forwards to the private dispatcher, so the key switch
		''' lives in one place.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_PortalManagerCalls(displaySchema, displayKey)
		End Sub
		''' <summary>
		''' Chooses a layout by exact match on the key. List and ListWithAccountGuid share one
		''' routine and differ only in the flag. Any other key, including one that belongs to
		''' another display class, goes to ThrowDisplayItemClassNotFoundException.
		''' </summary>
		Private Sub Fill_PortalManagerCalls(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Select Case displayKey
				Case List
					Fill_PortalManagerCalls_List(displaySchema, displayKey, False)
				Case ListWithAccountGuid
					Fill_PortalManagerCalls_List(displaySchema, displayKey, True)
				Case Else
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Builds the manager call list from the PortalCallDetailForManager view. SourceSchema is
		''' assigned first, so the schema points to the same view instance whose fields are added
		''' below.
		''' </summary>
		Private Sub Fill_PortalManagerCalls_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, ByVal includeAccountGuid As Boolean)
			Dim sv As New Schema.View.PortalCallDetailForManager()
			displaySchema.SourceSchema = sv

			' BilledHistoryGUID is added with Visibility.FalseValue, so the column is in the table
			' but hidden. Every other column in this routine is visible, and all of them are
			' read-only for existing records.
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.BilledHistoryGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.CalledDate), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.State), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.Country), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.CalledTime), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.Called_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.Duration), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.TotalCost), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			' Only the WithAccount key adds BillingAccountGUID, also hidden. List therefore yields
			' nine entries and ListWithAccountGuid yields ten.
			If includeAccountGuid Then
				Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetailForManager.Fields.BillingAccountGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
			End If
			' The table is named after the view, which is the same name passed with each field
			' above.
			displaySchema.DisplayTable.TableName = sv.ViewName
		End Sub

		#End Region


	End Class

	''' <summary>
	''' Display class for the plain call list. It mirrors the manager list but reads
	''' PortalCallDetail and has no account-GUID variant.
	''' </summary>
	Public Class PortalCalls
		Inherits Interfaces.DisplayClassBase
		#Region " Children "
		#End Region

		#Region " Class Definition Members "

		''' <summary>
		''' Returned by DisplayClassName, and through that property by FriendlyName.
		''' </summary>
		Friend Const ClassName As String = "PortalCalls"

		''' <summary>Gets the non localized Description of this class.</summary>
		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>Gets the non localized Name of this class.</summary>
		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return PortalCalls.ClassName
			End Get
		End Property

		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property

		#End Region

		#Region " Display Item Keys "

		''' <summary>
		''' The only key this class accepts. The value carries the class-name prefix, like the keys
		''' of the other classes here.
		''' </summary>
		Public Const List = "PortalCalls.List"

		#End Region

		#Region " FillDisplaySchema "

		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_PortalCalls(displaySchema, displayKey)
		End Sub
		''' <summary>
		''' Accepts only List; every other key goes to the not-found exception helper.
		''' </summary>
		Private Sub Fill_PortalCalls(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Select Case displayKey
				Case List
					Fill_PortalCalls_List(displaySchema, displayKey)
				Case Else
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Adds the same nine columns as the manager list, in the same order. BilledHistoryGUID is
		''' hidden, the rest are visible, and all are read-only for existing records.
		''' </summary>
		Private Sub Fill_PortalCalls_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Dim sv As New Schema.View.PortalCallDetail()
			displaySchema.SourceSchema = sv

			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.BilledHistoryGUID), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.FalseValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.CalledDate), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.State), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.Country), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.CalledTime), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.Called_Number), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.Duration), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, sv.ViewFieldItem(Schema.View.PortalCallDetail.Fields.TotalCost), Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, Schema.BaseDisplayCustomization.Visibility.TrueValue)
			' Sets the table name after the fields are added, as the other routines do.
			displaySchema.DisplayTable.TableName = sv.ViewName
		End Sub

		#End Region

	End Class

	''' <summary>
	''' Display class for call-type summaries from a manager's view. Instead of naming columns one
	''' by one, it walks every field of its view and decides inclusion and visibility per field.
	''' </summary>
	Public Class PortalCallTypesForManager
		Inherits Interfaces.DisplayClassBase
		#Region " Children "
		#End Region

		#Region " Class Definition Members "

		''' <summary>
		''' Returned by DisplayClassName, and through that property by FriendlyName.
		''' </summary>
		Friend Const ClassName As String = "PortalCallTypesForManager"

		''' <summary>Gets the non localized Description of this class.</summary>
		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>Gets the non localized Name of this class.</summary>
		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return PortalCallTypesForManager.ClassName
			End Get
		End Property

		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property

		#End Region

		#Region " Display Item Keys "

		''' <summary>
		''' Variant without the billing account column and without distinct selection.
		''' </summary>
		Public Const List = "PortalCallTypesForManager.List"

		''' <summary>
		''' Variant that keeps BillingAccountGUID and turns on UseDistinctKeyword.
		''' </summary>
		Public Const ListWithAccountGuid = "PortalCallTypesForManager.List.WithAccount"

		#End Region

		#Region " FillDisplaySchema "

		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_PortalCallTypesForManager(displaySchema, displayKey)
		End Sub
		''' <summary>
		''' Both keys reach the same routine; the Boolean passed in is True only for
		''' ListWithAccountGuid.
		''' </summary>
		Private Sub Fill_PortalCallTypesForManager(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Select Case displayKey
				Case List
					Fill_PortalCallTypesForManager_List(displaySchema, displayKey, False)
				Case ListWithAccountGuid
					Fill_PortalCallTypesForManager_List(displaySchema, displayKey, True)
				Case Else
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Visits the view's fields in the order ViewFields yields them. For each field it first
		''' computes visibility from the data type, then decides by name whether to add the field at
		''' all.
		''' </summary>
		Private Sub Fill_PortalCallTypesForManager_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, ByVal includeBACGuidField As Boolean)
			Dim sv As New Schema.View.PortalCallTypesForManager()
			displaySchema.SourceSchema = sv

			' Each field that gets added keeps this loop's order in the calls to
			' Fill__SingleField.
			For Each f As Unique.Utilities.DBField In sv.ViewFields
				Dim vi As Schema.BaseDisplayCustomization.Visibility
				' The test uses Is on Type objects, so only a DataType of exactly System.Guid
				' hides the column. A field of any other type is shown.
				If f.DataType Is GetType(System.Guid) Then
					vi = Schema.BaseDisplayCustomization.Visibility.FalseValue
				Else
					vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
				End If
				' Matches the field's NameInView against the name that FnAdditional returns for
				' each additional field of the view.
				Select Case f.NameInView
					' This case has no statements, so SubscriberGUID is never added, whichever key
					' was requested.
					Case sv.FnAdditional(Schema.View.PortalCallTypesForManager.AdditionalFields.SubscriberGUID, False)
					Case sv.FnAdditional(Schema.View.PortalCallTypesForManager.AdditionalFields.BillingAccountGUID, False)
						' BillingAccountGUID is dropped for List and added for
						' ListWithAccountGuid. When added, it uses the visibility computed above.
						If Not includeBACGuidField Then
							Continue For
						End If
						Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, vi)
					' Bill_From_Date and Bill_To_Date are always left out of the display table.
					Case sv.FnAdditional(Schema.View.PortalCallTypesForManager.AdditionalFields.Bill_From_Date, False), sv.FnAdditional(Schema.View.PortalCallTypesForManager.AdditionalFields.Bill_To_Date, False)
						Continue For
					' Every remaining field is added, read-only for existing records, with its
					' type-based visibility.
					Case Else
						Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, f, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, sv.ViewName, vi)
				End Select
			Next
			displaySchema.DisplayTable.TableName = sv.ViewName
			' Distinct selection follows the flag: False for List, True for ListWithAccountGuid.
			displaySchema.UseDistinctKeyword = includeBACGuidField
		End Sub

		#End Region

	End Class
	''' <summary>
	''' Display class for the association between pricing groups, dial-code groups and dial codes.
	''' Both of its keys build entries from the table's DBFields rather than from a view.
	''' </summary>
	Public Class UCE_CallDialRateZoneAssoc
		Inherits Interfaces.DisplayClassBase
		#Region " Children "
		#End Region

		#Region " Class Definition Members "

		''' <summary>
		''' Returned by DisplayClassName, and through that property by FriendlyName.
		''' </summary>
		Friend Const ClassName As String = "UCE_CallDialRateZoneAssoc"

		''' <summary>Gets the non localized Description of this class.</summary>
		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>Gets the non localized Name of this class.</summary>
		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return UCE_CallDialRateZoneAssoc.ClassName
			End Get
		End Property

		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property

		#End Region

		#Region " Display Item Keys "

		''' <summary>
		''' Key for the insert/update layout.
		''' </summary>
		Public Const InsertUpdate = "UCE_CallDialRateZoneAssoc.InsertUpdate"
		''' <summary>
		''' Key for the list layout; its per-field settings currently match InsertUpdate.
		''' </summary>
		Public Const List = "UCE_CallDialRateZoneAssoc.List"

		#End Region

		#Region " FillDisplaySchema "

		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_UCE_CallDialRateZoneAssoc(displaySchema, displayKey)
		End Sub
		''' <summary>
		''' SourceSchema is assigned before the key is checked. An unknown key therefore still
		''' leaves it set when the exception helper runs. The fill routines below create their own
		''' instance to read fields and the table name.
		''' </summary>
		Private Sub Fill_UCE_CallDialRateZoneAssoc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.UCE_CallDialRateZoneAssoc
			Select Case displayKey
				Case InsertUpdate
					Fill_UCE_CallDialRateZoneAssoc_InsertUpdate(displaySchema, displayKey)
				Case List
					Fill_UCE_CallDialRateZoneAssoc_List(displaySchema, displayKey)
				Case Else
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Walks the table's DBFields and assigns visibility and editability per field, then names
		''' the display table after the table.
		''' </summary>
		Private Sub Fill_UCE_CallDialRateZoneAssoc_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Dim sv As New Schema.UCE_CallDialRateZoneAssoc
			For Each c As Unique.Utilities.DBField In sv.DBFields
				Dim vi As Schema.BaseDisplayCustomization.Visibility
				Dim ir As Schema.BaseDisplayCustomization.IsReadonly
				' A Dim without an initializer inside a loop keeps its value from the previous
				' pass in VB. Every branch must set both vi and ir; a new Case that sets only one
				' would inherit the previous field's setting.
				Select Case c.NameInView
					' CallPricingGroupGUID is hidden but editable.
					Case sv.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID, False)
						vi = Schema.BaseDisplayCustomization.Visibility.FalseValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
					' DialCodesGroupGUID gets the same hidden, editable treatment.
					Case sv.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID, False)
						vi = Schema.BaseDisplayCustomization.Visibility.FalseValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
					' DialCodeGUID is shown, but it can only be edited while the record is new.
					Case sv.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID, False)
						ir = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
					' Any other column, including fields added to the table later, is visible and
					' editable.
					Case Else
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
				End Select

				' Passes TableName rather than a view name, because this source is a table schema.
				Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, c, ir, sv.TableName, vi)
			Next
			displaySchema.DisplayTable.TableName = sv.TableName
		End Sub
		''' <summary>
		''' Repeats the InsertUpdate rules field for field. A change made in one routine does not
		''' carry over to the other.
		''' </summary>
		Private Sub Fill_UCE_CallDialRateZoneAssoc_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Dim sv As New Schema.UCE_CallDialRateZoneAssoc
			For Each c As Unique.Utilities.DBField In sv.DBFields
				Dim vi As Schema.BaseDisplayCustomization.Visibility
				Dim ir As Schema.BaseDisplayCustomization.IsReadonly
				Select Case c.NameInView
					Case sv.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID, False)
						vi = Schema.BaseDisplayCustomization.Visibility.FalseValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
					Case sv.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID, False)
						vi = Schema.BaseDisplayCustomization.Visibility.FalseValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
					' As in the insert layout, DialCodeGUID is visible and locked once a record
					' exists.
					Case sv.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID, False)
						ir = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
					Case Else
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
				End Select

				Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, c, ir, sv.TableName, vi)
			Next
			' Names the display table after the table, matching the name passed with each field.
			displaySchema.DisplayTable.TableName = sv.TableName
		End Sub

		#End Region

	End Class

	Partial Public Class UCECallDialRateZoneList
		Inherits Interfaces.DisplayClassBase

		#Region " Class Definition Members "

		''' <summary>
		''' Returned by DisplayClassName, and through that property by FriendlyName.
		''' </summary>
		Friend Const ClassName As String = "UCECallDialRateZoneList"

		''' <summary>Gets the non localized Description of this class.</summary>
		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>Gets the non localized Name of this class.</summary>
		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return UCECallDialRateZoneList.ClassName
			End Get
		End Property

		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property

		#End Region

		#Region " Display Item Keys "

		''' <summary>
		''' Key for the editable zone-list layout built from the UCECallDialRateZoneList view.
		''' </summary>
		Public Const InsertUpdate = "UCECallDialRateZoneList.InsertUpdate"

		#End Region

		#Region " FillDisplaySchema "

		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_UCECallDialRateZoneList(displaySchema, displayKey)
		End Sub
		''' <summary>
		''' Sets the view as SourceSchema before dispatching, so each key below uses it.
		''' </summary>
		Private Sub Fill_UCECallDialRateZoneList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.View.UCECallDialRateZoneList
			Select Case displayKey
				Case InsertUpdate
					Fill_UCECallDialRateZoneList_InsertUpdate(displaySchema, displayKey)
				Case List
					Fill_UCECallDialRateZoneList_List(displaySchema, displayKey)
				Case Else
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Walks the view's fields. GUID, CallPricingGroupGUID and DialCodesGroupGUID are hidden
		''' and editable. Code, Country, State, Abbv and City are shown and read-only for existing
		''' records. Every remaining field is shown and editable.
		''' </summary>
		Private Sub Fill_UCECallDialRateZoneList_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Dim sv As New Schema.View.UCECallDialRateZoneList
			For Each c As Unique.Utilities.DBField In sv.ViewFields
				Dim vi As Schema.BaseDisplayCustomization.Visibility
				Dim ir As Schema.BaseDisplayCustomization.IsReadonly
				' As in the association class, vi and ir are Dim'd inside the loop without
				' initializers, so each Case must set both.
				Select Case c.NameInView
					Case sv.Fn(Schema.View.UCECallDialRateZoneList.Fields.GUID, False)
						vi = Schema.BaseDisplayCustomization.Visibility.FalseValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
					Case sv.Fn(Schema.View.UCECallDialRateZoneList.Fields.CallPricingGroupGUID, False)
						vi = Schema.BaseDisplayCustomization.Visibility.FalseValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
					Case sv.Fn(Schema.View.UCECallDialRateZoneList.Fields.DialCodesGroupGUID, False)
						vi = Schema.BaseDisplayCustomization.Visibility.FalseValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
					' The descriptive columns from Code down to City can only be edited while the
					' record is new.
					Case sv.Fn(Schema.View.UCECallDialRateZoneList.Fields.Code, False)
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
					Case sv.Fn(Schema.View.UCECallDialRateZoneList.Fields.Country, False)
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
					Case sv.Fn(Schema.View.UCECallDialRateZoneList.Fields.State, False)
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
					Case sv.Fn(Schema.View.UCECallDialRateZoneList.Fields.Abbv, False)
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
					Case sv.Fn(Schema.View.UCECallDialRateZoneList.Fields.City, False)
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

					' A field added to the view later lands here and shows as visible and
					' editable.
					Case Else
						vi = Schema.BaseDisplayCustomization.Visibility.TrueValue
						ir = Schema.BaseDisplayCustomization.IsReadonly.Editable
				End Select

				' Uses ViewName both for each entry and, below, for the table name, keeping the
				' two consistent.
				Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, c, ir, sv.ViewName, vi)
			Next
			displaySchema.DisplayTable.TableName = sv.ViewName
		End Sub

		#End Region

	End Class
End Class
End Namespace
