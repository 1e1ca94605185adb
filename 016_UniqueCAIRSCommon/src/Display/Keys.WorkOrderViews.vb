' Builds the field layouts that work-order, work-center and workflow-template screens are drawn
' from, each layout chosen by a display-key string. Each display class's FillDisplaySchema
' override hands the caller's DisplaySchemaData to a private dispatcher, which matches the key
' against the class's key constants and calls one fill routine. A fill routine sets SourceSchema,
' then passes each chosen schema field to Fill__SingleField with a read-only setting, the table or
' view name and a visibility setting, and finally names DisplayTable after that table or view. All
' routines change the passed DisplaySchemaData in place and return nothing.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Shared
Imports Unique.CAIRS.Common.Data
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Context
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CUtil

Namespace Display
Partial Public Class Keys

	Partial Public Class WorkOrderActivityView
		Inherits DisplayClassBase


		''' <summary>
		''' Builds the activity list layout from twelve explicitly chosen view fields, added to
		''' DisplayTable in the order written here. It reads fields through DataFields and
		''' TableOrViewName, where the other view-based routines in this file use ViewFields and
		''' ViewName.
		''' </summary>
		Private Sub Fill_WorkOrderActivityView_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.View.WorkOrderActivityView()
			' Schema Fields
			Dim schemaTable As New Schema.View.WorkOrderActivityView
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.DataFields

			' The With block makes .DataFields and .TableOrViewName refer to schemaTable, a second
			' instance of the same view type assigned to SourceSchema above.
			With schemaTable

				' Both GUID columns are passed with Visibility.FalseValue, so they are added to
				' the layout but hidden; the other ten fields are passed with TrueValue.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.WorkOrder_GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.Activity_GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.ActivityDate), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.ActivityType), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				' ActivityNote is the only field passed as Editable; every other field in this
				' list is read-only for existing records.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.ActivityNote), BaseDisplayCustomization.IsReadonly.Editable, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.Grouping_Code), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.AssignedTo), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.Assigned_TimeStamp), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.CreatedBy), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.Created_TimeStamp), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.Location_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DataFields(Schema.View.WorkOrderActivityView.Keys.SiteName), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableOrViewName, BaseDisplayCustomization.Visibility.TrueValue)

			End With

			' Set after all fields are added, so DisplayTable carries the same view name that was
			' passed with each field.
			displaySchema.DisplayTable.TableName = schemaTable.TableOrViewName
		End Sub


	End Class

	''' <summary>
	''' Serves six display keys from one class. Unlike the dispatchers of the later classes, its
	''' dispatcher does not set SourceSchema itself; each fill routine assigns its own schema.
	''' </summary>
	Public Class WorkOrderInformation
		Inherits DisplayClassBase


		''' <summary>
		''' Returned by DisplayClassName and, through it, by FriendlyName, so both properties yield
		''' the same text.
		''' </summary>
		Friend Const ClassName As String = "WorkOrderInformation"

		''' <summary>
		''' Each key value has the form "WorkOrderInformation.Suffix". FillDisplaySchema accepts
		''' only these six values; any other string reaches the Case Else branch and throws.
		''' </summary>
		Public Const OrderInfo As String = "WorkOrderInformation.OrderInfo"
		Public Const WorkDesc As String = "WorkOrderInformation.WorkDesc"
		Public Const DataFieldView As String = "WorkOrderInformation.DataFieldView"
		Public Const WorkOrderField As String = "WorkOrderInformation.WorkOrderField"
		Public Const WorkOrderLog As String = "WorkOrderInformation.WorkOrderLog"
		Public Const WorkOrderCautions As String = "WorkOrderInformation.WorkOrderCautions"

		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return WorkOrderInformation.ClassName
			End Get
		End Property

		''' <summary>
		''' Entry point for this class. The caller owns displaySchema, and the chosen fill routine
		''' writes into it directly.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_WorkOrderInfo(displaySchema, displayKey)
		End Sub

		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property

		Private Sub Fill_WorkOrderInfo(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' For example, displayKey "WorkOrderInformation.WorkDesc" matches the second Case and
			' runs Fill_WorkOrderMain_WorkDesc, which fills the layout from the description view.
			Select Case displayKey
				Case WorkOrderInformation.OrderInfo
					Fill_WorkOrderMain_OrderInfo(displaySchema, displayKey)
				Case WorkOrderInformation.WorkDesc
					Fill_WorkOrderMain_WorkDesc(displaySchema, displayKey)
				Case WorkOrderInformation.DataFieldView
					Fill_WorkOrderDataFieldView(displaySchema, displayKey)
				Case WorkOrderInformation.WorkOrderField
					Fill_WorkOrderField(displaySchema, displayKey)
				Case WorkOrderInformation.WorkOrderLog
					Fill_WorkOrderLog(displaySchema, displayKey)
				Case WorkOrderInformation.WorkOrderCautions
					Fill_WorkOrderCautions(displaySchema, displayKey)
				Case Else
					' Any unmatched key, including a key belonging to another class such as
					' "WorkBasket.List", raises a general Exception that names the key. The later
					' classes call ThrowDisplayItemClassNotFoundException for this case instead.
					Throw New Exception("Display key not available: Key Name = " & displayKey)
			End Select
		End Sub

		Private Sub Fill_WorkOrderMain_OrderInfo(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
		End Sub

		''' <summary>
		''' Builds the work description layout from nine named fields of the description view.
		''' Fields are looked up with ViewFieldItem using the view's Fields enum, and ViewName is
		''' the source name passed with each field.
		''' </summary>
		Private Sub Fill_WorkOrderMain_WorkDesc(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.View.WorkOrderDescriptionView()
			' Schema Fields
			Dim schemaTable As New Schema.View.WorkOrderDescriptionView
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.ViewFields

			With schemaTable
				' GUID and SiteGUID are added but hidden, so the identifiers reach the layout
				' without being shown.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.SiteGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.Order_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.Site_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.Building_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.Switch_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
				' Description is the only editable field in this layout. Order number, location
				' names, status and time frame are read-only for existing records.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.Description), BaseDisplayCustomization.IsReadonly.Editable, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.Status), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .ViewFieldItem(Schema.View.WorkOrderDescriptionView.Fields.Current_Time_Frame), BaseDisplayCustomization.IsReadonly.ForExistingRecords, .ViewName, BaseDisplayCustomization.Visibility.TrueValue)
			End With

			' The table is named after the view once all nine fields are in place.
			displaySchema.DisplayTable.TableName = schemaTable.ViewName
		End Sub

		''' <summary>
		''' Adds every field of the WorkOrderDataField view in collection order, so a field added to
		''' that view schema appears here without any change to this routine.
		''' </summary>
		Private Sub Fill_WorkOrderDataFieldView(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.View.WorkOrderDataField
			' Schema Fields
			Dim schemaTable As New Schema.View.WorkOrderDataField
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.ViewFields

			For Each viewField As Unique.Utilities.DBField In viewFields
				' The same test on PermName sets both arguments in opposite directions. A field
				' whose PermName equals "GUID" passes True to FillReadOnlyBooleanToEnum and False
				' to FillVisibleBooleanToEnum; a field named "SiteGUID" is not equal to "GUID", so
				' it takes the opposite values.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, viewField, FillReadOnlyBooleanToEnum(viewField.PermName = "GUID"), schemaTable.ViewName, FillVisibleBooleanToEnum(viewField.PermName <> "GUID"))
			Next

			displaySchema.DisplayTable.TableName = schemaTable.ViewName

		End Sub

		''' <summary>
		''' Applies the same GUID rule to every DBField of the WorkOrderField table. Here the
		''' table's TableName, not a view name, is passed with each field and given to DisplayTable.
		''' </summary>
		Private Sub Fill_WorkOrderField(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.WorkOrderField()

			' Schema Fields
			Dim schemaTable As New Schema.WorkOrderField
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.DBFields

			For Each viewField As Unique.Utilities.DBField In viewFields
				' Only the field whose PermName equals "GUID" gets the True read-only argument and
				' the False visibility argument; every other field gets the reverse.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, viewField, FillReadOnlyBooleanToEnum(viewField.PermName = "GUID"), schemaTable.TableName, FillVisibleBooleanToEnum(viewField.PermName <> "GUID"))
			Next

			displaySchema.DisplayTable.TableName = schemaTable.TableName

		End Sub

		''' <summary>
		''' Builds the log layout from every field of the WorkOrderActivity table, using the same
		''' GUID-based read-only and visibility rule as the routines above.
		''' </summary>
		Private Sub Fill_WorkOrderLog(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.WorkOrderActivity()
			' Schema Fields
			Dim schemaTable As New Schema.WorkOrderActivity
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.DBFields

			For Each viewField As Unique.Utilities.DBField In viewFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, viewField, FillReadOnlyBooleanToEnum(viewField.PermName = "GUID"), schemaTable.TableName, FillVisibleBooleanToEnum(viewField.PermName <> "GUID"))
			Next

			displaySchema.DisplayTable.TableName = schemaTable.TableName
		End Sub

		''' <summary>
		''' Uses the same WorkOrderActivity schema as the log layout but keeps only the
		''' Activity_Date and Activity_Note fields.
		''' </summary>
		Private Sub Fill_WorkOrderCautions(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.WorkOrderActivity()
			' Schema Fields
			Dim schemaTable As New Schema.WorkOrderActivity
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.DBFields
			' Each pass through the loop resets flag, visibility and readOnly before testing the
			' field, so no value carries over from the previous field.
			For Each fld As Unique.Utilities.DBField In viewFields

				Dim flag As Boolean = False
				' Every kept field is visible and read-only for existing records. These two values
				' are never changed inside the loop.
				Dim visibility As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.TrueValue
				Dim [readOnly] As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
				Select Case fld.NameInView
					' A field is matched by comparing its NameInView with the names schemaTable.Fn
					' returns for the two Fields members, with False as Fn's second argument.
					Case schemaTable.Fn(Schema.WorkOrderActivity.Fields.Activity_Date, False), schemaTable.Fn(Schema.WorkOrderActivity.Fields.Activity_Note, False)
						flag = True
					Case Else
						flag = False
				End Select
				' Fields that match neither name are skipped. DisplayTable therefore receives at
				' most these two fields, in the order DBFields lists them.
				If flag Then
					Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, [readOnly], schemaTable.TableName, visibility)
				End If
			Next

		End Sub

	End Class

	Partial Public Class WorkCenterView
		Inherits DisplayClassBase

		''' <summary>
		''' Returned by DisplayClassName and, through it, by FriendlyName.
		''' </summary>
		Friend Const ClassName As String = "WorkCenterView"

		''' <summary>
		''' The only key this class accepts; any other value reaches
		''' ThrowDisplayItemClassNotFoundException.
		''' </summary>
		Public Const List As String = "WorkCenterView.List"

		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return WorkCenterView.ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_WorkCenterView(displaySchema, displayKey)
		End Sub

		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property

		''' <summary>
		''' SourceSchema is assigned before the key is checked. An unknown key therefore still
		''' replaces the caller's SourceSchema with a WorkCenterView before the exception helper is
		''' called.
		''' </summary>
		Private Sub Fill_WorkCenterView(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.View.WorkCenterView()
			Select Case displayKey
				Case WorkCenterView.List
					Fill_WorkCenterView_List(displaySchema, displayKey)
				Case Else
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub


		''' <summary>
		''' Relies on the dispatcher having set SourceSchema and only adds fields. Calling it by any
		''' other path would leave SourceSchema as the caller had it.
		''' </summary>
		Private Sub Fill_WorkCenterView_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema set in upstream method
			' Schema Fields
			Dim schemaTable As New Schema.View.WorkCenterView
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.ViewFields

			' Every view field is added in collection order. Only the field with PermName "GUID"
			' gets the True read-only argument and the False visibility argument.
			For Each viewField As Unique.Utilities.DBField In viewFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, viewField, FillReadOnlyBooleanToEnum(viewField.PermName = "GUID"), schemaTable.ViewName, FillVisibleBooleanToEnum(viewField.PermName <> "GUID"))
			Next

			' DisplayTable is named after WorkCenterView's ViewName, the same name passed with
			' each field.
			displaySchema.DisplayTable.TableName = schemaTable.ViewName

		End Sub

	End Class

	Partial Public Class WorkBasket
		Inherits DisplayClassBase
		''' <summary>
		''' Returned by DisplayClassName and FriendlyName. The class builds its layouts from the
		''' WorkFlowTemplate table schema.
		''' </summary>
		Friend Const ClassName As String = "WorkBasket"

		''' <summary>
		''' Two keys, List and InsertUpdate, lead to routines that currently apply identical rules.
		''' </summary>
		Public Const List As String = "WorkBasket.List"
		Public Const InsertUpdate As String = "WorkBasket.InsertUpdate"

		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return WorkBasket.ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_WorkBasket(displaySchema, displayKey)
		End Sub

		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property


		''' <summary>
		''' Sets a WorkFlowTemplate as SourceSchema before matching the key, so an unknown key also
		''' replaces the caller's SourceSchema before the exception helper runs.
		''' </summary>
		Private Sub Fill_WorkBasket(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.WorkFlowTemplate()
			Select Case displayKey
				Case WorkBasket.List
					Fill_WorkBasket_List(displaySchema, displayKey)
				Case WorkBasket.InsertUpdate
					Fill_WorkBasket_InsertUpdate(displaySchema, displayKey)
				Case Else
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub

		''' <summary>
		''' Adds every WorkFlowTemplate field. Visibility is decided by the field's data type rather
		''' than its name.
		''' </summary>
		Private Sub Fill_WorkBasket_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Schema Fields
			Dim schemaTable As New Schema.WorkFlowTemplate
			' Replaces the schema the dispatcher assigned with schemaTable itself, so SourceSchema
			' and the iterated DBFields come from the same instance.
			displaySchema.SourceSchema = schemaTable
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.DBFields
			Dim [readOnly] As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly
			Dim visibility As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
			For Each fld As Unique.Utilities.DBField In viewFields

				' Any Guid-typed column is hidden, whether it is the table's own key or a
				' reference to another table. Both branches give Editable, so every field is
				' editable and only visibility differs; a text column, for example, is visible and
				' editable.
				If fld.DataType Is GetType(System.Guid) Then
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
				Else
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.TrueValue
				End If

				' Each field is added with the rule chosen above and the table's TableName as its
				' source name.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, [readOnly], schemaTable.TableName, visibility)

			Next

			' DisplayTable takes the WorkFlowTemplate table name after all fields are added.
			displaySchema.DisplayTable.TableName = schemaTable.TableName

		End Sub

		''' <summary>
		''' Applies the same rules as the List routine: Guid-typed fields are hidden, all others are
		''' visible, and every field is editable. A change meant for both keys must be made in both
		''' routines.
		''' </summary>
		Private Sub Fill_WorkBasket_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Schema Fields
			Dim schemaTable As New Schema.WorkFlowTemplate
			displaySchema.SourceSchema = schemaTable
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.DBFields
			Dim [readOnly] As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly
			Dim visibility As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
			For Each fld As Unique.Utilities.DBField In viewFields
				' The test is on DataType, so a column's visibility changes if its type in the
				' schema changes.
				If fld.DataType Is GetType(System.Guid) Then
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
				Else
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.TrueValue
				End If

				' Each field is added in DBFields order with the table name as its source.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, [readOnly], schemaTable.TableName, visibility)
			Next

			displaySchema.DisplayTable.TableName = schemaTable.TableName

		End Sub

	End Class

	Partial Public Class WorkFlowTemplateFields
		Inherits DisplayClassBase

		''' <summary>
		''' Returned by DisplayClassName and FriendlyName. This class lays out
		''' WorkFlowTemplateFields rows for a list key and an insert/update key.
		''' </summary>
		Friend Const ClassName As String = "WorkFlowTemplateFields"

		Public Const List As String = "WorkFlowTemplateFields.List"
		Public Const InsertUpdate As String = "WorkFlowTemplateFields.InsertUpdate"

		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return WorkFlowTemplateFields.ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_WorkBasketFields(displaySchema, displayKey)
		End Sub

		Public Overrides ReadOnly Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property


		''' <summary>
		''' Sets SourceSchema before matching the key, so an unknown key also replaces the caller's
		''' SourceSchema before the exception helper runs.
		''' </summary>
		Private Sub Fill_WorkBasketFields(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Source Schema
			displaySchema.SourceSchema = New Schema.WorkFlowTemplateFields()
			Select Case displayKey
				Case WorkFlowTemplateFields.List
					Fill_WorkBasketFields_List(displaySchema, displayKey)
				Case WorkFlowTemplateFields.InsertUpdate
					Fill_WorkBasketFields_InsertUpdate(displaySchema, displayKey)
				Case Else
					ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub

		''' <summary>
		''' Decides visibility by field name rather than type. GUID, WorkFlowTemplateGUID and
		''' Sort_Order are hidden, every other field is visible, and all fields are editable.
		''' </summary>
		Private Sub Fill_WorkBasketFields_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Schema Fields
			Dim schemaTable As New Schema.WorkFlowTemplateFields
			displaySchema.SourceSchema = schemaTable
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.DBFields
			Dim [readOnly] As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly
			Dim visibility As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
			For Each fld As Unique.Utilities.DBField In viewFields

				' Names are compared as schemaTable.Fn returns them with False as the second
				' argument, matched against each field's NameInView.
				If fld.NameInView = schemaTable.Fn(Unique.CAIRS.Common.Schema.WorkFlowTemplateFields.Fields.GUID, False) Then
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
				ElseIf fld.NameInView = schemaTable.Fn(Unique.CAIRS.Common.Schema.WorkFlowTemplateFields.Fields.WorkFlowTemplateGUID, False) Then
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
				ElseIf fld.NameInView = schemaTable.Fn(Unique.CAIRS.Common.Schema.WorkFlowTemplateFields.Fields.Sort_Order, False) Then
					' Sort_Order is hidden through FillVisibleBooleanToEnum(False), while the two
					' GUID branches use Visibility.FalseValue directly. Its read-only setting is
					' Editable, like every other field.
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = FillVisibleBooleanToEnum(False)
				Else
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.TrueValue
				End If

				' Each field is added with the chosen settings and the table name, in DBFields
				' order.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, [readOnly], schemaTable.TableName, visibility)
			Next

			displaySchema.DisplayTable.TableName = schemaTable.TableName

		End Sub

		''' <summary>
		''' Hides fields by data type, not by name, so it can differ from the List routine. A
		''' non-Guid Sort_Order is visible here but hidden in List, and a Guid-typed column other
		''' than the two named GUIDs is hidden here but visible in List.
		''' </summary>
		Private Sub Fill_WorkBasketFields_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			' Schema Fields
			Dim schemaTable As New Schema.WorkFlowTemplateFields
			displaySchema.SourceSchema = schemaTable
			Dim viewFields As Unique.Utilities.DBFieldCollection = schemaTable.DBFields
			Dim [readOnly] As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly
			Dim visibility As Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility
			For Each fld As Unique.Utilities.DBField In viewFields

				If fld.DataType Is GetType(System.Guid) Then
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.FalseValue
				Else
					[readOnly] = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.IsReadonly.Editable
					visibility = Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Visibility.TrueValue
				End If

				' Each field is added in DBFields order with the table name as its source.
				Fill__SingleField(displaySchema.DisplayTable, displayKey, fld, [readOnly], schemaTable.TableName, visibility)
			Next

			displaySchema.DisplayTable.TableName = schemaTable.TableName

		End Sub

	End Class

	Partial Public Class WorkFlowTemplateDataComponents
		Inherits DisplayClassBase

		''' <summary>
		''' Declares its class name and two key constants in the same "ClassName.Suffix" form as the
		''' other classes. DisplayClassName returns ClassName.
		''' </summary>
		Friend Const ClassName As String = "WorkFlowTemplateDataComponents"
		Public Const List As String = "WorkFlowTemplateDataComponents.List"
		Public Const InsertUpdate As String = "WorkFlowTemplateDataComponents.InsertUpdate"

		Public Overrides ReadOnly Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName() As String
			Get
				Return WorkFlowTemplateDataComponents.ClassName
			End Get
		End Property


	End Class


End Class
End Namespace
