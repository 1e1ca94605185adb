' Builds the column layouts for a group of portal list screens. Each layout is a display class on
' DisplayClassBase that answers a display key. FillDisplaySchema forwards to a dispatcher, which
' matches the key against the class's key constants, sets displaySchema.SourceSchema, and either
' calls a list filler or throws through ThrowDisplayItemClassNotFoundException. A list filler
' creates its own schema instance and walks its fields. It passes each field, with a read-only
' mode, a source name and a visibility, to Fill__SingleField, which adds rows to
' displaySchema.DisplayTable, and then names that table after the view or table it read. Most
' classes differ only in their source schema and in which fields they hide.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display

	Partial Public Class Keys

		Partial Public Class PortalCallsByCallType
			Inherits DisplayClassBase

			'displayKey
			Public Const List As String = "PortalCallsByCallType.List"

			''' <summary>
			''' Adds every view field as a row under displayKey, each read-only for existing
			''' records. This method does not touch SourceSchema, so it stays as the caller left it.
			''' </summary>
			Private Sub Fill_PortalCallsByCallType_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim portalCallsByCallType As New Schema.View.PortalCallsByCallType

				' Walks ViewFields, so the rows follow the view's own field order and include
				' every field the view exposes.
				For Each field As Unique.Utilities.DBField In portalCallsByCallType.ViewFields
					Dim fieldVisibility As Schema.BaseDisplayCustomization.Visibility
					' The match is on NameInView, so only the column whose view name equals the
					' name Fn gives for BilledHistoryGUID is hidden; a GUID column under any other
					' name stays visible.
					Select Case field.NameInView
						Case portalCallsByCallType.Fn(Schema.View.PortalCallsByCallType.Fields.BilledHistoryGUID)
							fieldVisibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
						Case Else
							fieldVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
					End Select

					' The view name is passed as each row's source, and the same name becomes the
					' table name below.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, portalCallsByCallType.ViewName, fieldVisibility)
				Next

				' Set after the loop, once every row has been added.
				displaySchema.DisplayTable.TableName = portalCallsByCallType.ViewName
			End Sub

		End Class

		''' <summary>
		''' Display class for the calls-by-extension list, with the single key
		''' "PortalCallsByExtension.List".
		''' </summary>
		Public Class PortalCallsByExtension
			Inherits DisplayClassBase
			''' <summary>
			''' DisplayClassName returns this constant, FriendlyName returns DisplayClassName, and
			''' the List key is this name plus ".List", so all three stay in step.
			''' </summary>
			Friend Const ClassName As String = "PortalCallsByExtension"

			'displayKey
			Public Const List As String = ClassName & ".List"

			''' <summary>
			''' display Class Name
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Public Overrides ReadOnly Property Description() As String
				Get
					' Description is empty here, as it is for each display class in this file.
					Return String.Empty
				End Get
			End Property

			''' <summary>
			''' The only public entry point; it adds nothing of its own and passes both arguments to
			''' the private dispatcher.
			''' </summary>
			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_PortalCallsByExtension(displaySchema, displayKey)
			End Sub

			''' <summary>
			''' The source schema is assigned before the key is checked, so it is set for every key.
			''' An unknown key then throws through ThrowDisplayItemClassNotFoundException
			''' rather than returning an empty schema.
			''' </summary>
			Private Sub Fill_PortalCallsByExtension(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.View.PortalCallsByExtension
				' Select Case compares the whole key. "PortalCallsByExtension.List" fills the
				' list, while "PortalCallsByExtension.Detail" or another class's key goes to the
				' throw.
				Select Case displayKey
					Case List
						Fill_PortalCallsByExtension_List(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			''' <summary>
			''' Uses a fresh instance rather than the one stored in SourceSchema. Both are the same
			''' view type, so their view name and fields agree.
			''' </summary>
			Private Sub Fill_PortalCallsByExtension_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim PortalCallsByExtension As New Schema.View.PortalCallsByExtension

				For Each field As Unique.Utilities.DBField In PortalCallsByExtension.ViewFields
					' Hides only the field whose PermName is "GUID" and shows the rest. Unlike the
					' NameInView test in PortalCallsByCallType, this test does not depend on the
					' column's name in the view.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
						Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, PortalCallsByExtension.ViewName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
				Next

				displaySchema.DisplayTable.TableName = PortalCallsByExtension.ViewName
			End Sub

		End Class


		''' <summary>
		''' Display class for one-time charges. Unlike the view-based classes, its source is the
		''' EquipmentServiceBilledOneTime table schema, read through DBFields and TableName.
		''' </summary>
		Public Class PortalChargesOneTime
			Inherits DisplayClassBase
			Friend Const ClassName As String = "PortalChargesOneTime"

			'displayKey
			Public Const List As String = ClassName & ".List"

			''' <summary>
			''' display Class Name
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_PortalChargesOneTime(displaySchema, displayKey)
			End Sub

			Private Sub Fill_PortalChargesOneTime(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				' Set before the key is checked, as in the other single-key classes, so this
				' schema is already in place when an unknown key throws.
				displaySchema.SourceSchema = New Schema.EquipmentServiceBilledOneTime()
				Select Case displayKey
					Case List
						Fill_PortalChargesOneTime_List(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			Private Sub Fill_PortalChargesOneTime_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim portalChargesOneTime As New Schema.EquipmentServiceBilledOneTime

				' Walks DBFields, the table's columns, instead of ViewFields.
				For Each field As Unique.Utilities.DBField In portalChargesOneTime.DBFields
					Dim visibility As Schema.BaseDisplayCustomization.Visibility
					' Every Guid-typed column is hidden, whatever its name, and this test runs
					' before the name test. A field that is both a Guid and Item_Number_or_Name
					' takes this first branch and is hidden either way.
					If field.DataType Is GetType(Guid) Then
						visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
					ElseIf field.NameInView = portalChargesOneTime.Fn(Schema.EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name) Then
						visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
					Else
						visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
					End If
					' Every row is read-only for existing records, and the table name is passed as
					' its source.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
						Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
						portalChargesOneTime.TableName, visibility)
				Next

				' Named after the table, matching the source name given to each row.
				displaySchema.DisplayTable.TableName = portalChargesOneTime.TableName
			End Sub

		End Class


		''' <summary>
		''' Display class for recurring charges. It mirrors PortalChargesOneTime step by step, with
		''' EquipmentServiceBilledRecurring as both the source schema and the field list.
		''' </summary>
		Public Class PortalChargesRecurring
			Inherits DisplayClassBase
			Friend Const ClassName As String = "PortalChargesRecurring"

			'displayKey
			Public Const List As String = ClassName & ".List"

			''' <summary>
			''' display Class Name
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_PortalChargesRecurring(displaySchema, displayKey)
			End Sub

			Private Sub Fill_PortalChargesRecurring(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				' As with the one-time class, a table schema rather than a view is the source.
				displaySchema.SourceSchema = New Schema.EquipmentServiceBilledRecurring()
				Select Case displayKey
					Case List
						Fill_PortalChargesRecurring_List(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			Private Sub Fill_PortalChargesRecurring_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim portalChargesRecurring As New Schema.EquipmentServiceBilledRecurring

				For Each field As Unique.Utilities.DBField In portalChargesRecurring.DBFields
					Dim visibility As Schema.BaseDisplayCustomization.Visibility
					' Uses the same two hiding rules as the one-time class: Guid-typed columns
					' first, then Item_Number_or_Name. For example, a table with one Guid key,
					' Item_Number_or_Name and three other columns yields five rows, three of them
					' visible.
					If field.DataType Is GetType(Guid) Then
						visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
					ElseIf field.NameInView = portalChargesRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Item_Number_or_Name) Then
						visibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
					Else
						visibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
					End If
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
						Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
						portalChargesRecurring.TableName, visibility)
				Next

				' Named after the table, matching the source name passed for each row.
				displaySchema.DisplayTable.TableName = portalChargesRecurring.TableName
			End Sub

		End Class


		''' <summary>
		''' Display class for the current-charges view, with the same single-key dispatch as the
		''' classes above.
		''' </summary>
		Public Class PortalCurrentCharges
			Inherits DisplayClassBase
			Friend Const ClassName As String = "PortalCurrentCharges"

			'displayKey
			Public Const List As String = ClassName & ".List"

			''' <summary>
			''' display Class Name
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_PortalCurrentCharges(displaySchema, displayKey)
			End Sub

			Private Sub Fill_PortalCurrentCharges(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.View.PortalCurrentCharges
				Select Case displayKey
					Case List
						Fill_PortalCurrentCharges_List(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			Private Sub Fill_PortalCurrentCharges_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim PortalCurrentCharges As New Schema.View.PortalCurrentCharges

				For Each field As Unique.Utilities.DBField In PortalCurrentCharges.ViewFields
					' As in PortalCallsByExtension, only the field with PermName "GUID" is hidden,
					' and every field is read-only for existing records.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
						Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, PortalCurrentCharges.ViewName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
				Next

				displaySchema.DisplayTable.TableName = PortalCurrentCharges.ViewName
			End Sub

		End Class

		''' <summary>
		''' Display class for the current-charges total view. It follows PortalCurrentCharges
		''' exactly, with its own view.
		''' </summary>
		Public Class PortalCurrentChargesTotal
			Inherits DisplayClassBase
			Friend Const ClassName As String = "PortalCurrentChargesTotal"

			'displayKey
			Public Const List As String = ClassName & ".List"

			''' <summary>
			''' display Class Name
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_PortalCurrentChargesTotal(displaySchema, displayKey)
			End Sub

			Private Sub Fill_PortalCurrentChargesTotal(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.View.PortalCurrentChargesTotal
				Select Case displayKey
					Case List
						Fill_PortalCurrentChargesTotal_List(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			Private Sub Fill_PortalCurrentChargesTotal_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim PortalCurrentChargesTotal As New Schema.View.PortalCurrentChargesTotal

				For Each field As Unique.Utilities.DBField In PortalCurrentChargesTotal.ViewFields
					' Same PermName "GUID" test, so a Guid-typed column under another PermName is
					' shown.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
						Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, PortalCurrentChargesTotal.ViewName, FillVisibleBooleanToEnum(field.PermName <> "GUID"))
				Next

				displaySchema.DisplayTable.TableName = PortalCurrentChargesTotal.ViewName
			End Sub

		End Class

		''' <summary>
		''' Display class for the running-balance view.
		''' </summary>
		Public Class PortalRunningBalance
			Inherits DisplayClassBase
			Friend Const ClassName As String = "PortalRunningBalance"

			'displayKey
			Public Const List As String = ClassName & ".List"

			''' <summary>
			''' display Class Name
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_PortalRunningBalance(displaySchema, displayKey)
			End Sub

			Private Sub Fill_PortalRunningBalance(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.View.PortalRunningBalance
				Select Case displayKey
					Case List
						Fill_PortalRunningBalance_List(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			Private Sub Fill_PortalRunningBalance_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim PortalRunningBalance As New Schema.View.PortalRunningBalance

				For Each field As Unique.Utilities.DBField In PortalRunningBalance.ViewFields
					' Here visibility depends on the field's data type, not its name, so every
					' Guid-typed column is hidden. A view with two Guid columns hides both,
					' whereas the PermName test would hide at most the one named "GUID".
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field,
						Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, PortalRunningBalance.ViewName, FillVisibleBooleanToEnum(field.DataType IsNot GetType(Guid)))
				Next

				displaySchema.DisplayTable.TableName = PortalRunningBalance.ViewName
			End Sub

		End Class

		''' <summary>
		''' Display class for choosing packages, with two keys: List for the packages and
		''' ListDetails for the items in a package.
		''' </summary>
		Public Class PackageOrderSelection
			Inherits DisplayClassBase
			Friend Const ClassName As String = "PackageOrderSelection"

			'displayKey
			Public Const List As String = ClassName & ".List"
			''' <summary>
			''' Select Case matches whole strings, so this key,
			''' "PackageOrderSelection.List.Details", never routes to List even though it begins
			''' with List's text.
			''' </summary>
			Public Const ListDetails As String = ClassName & ".List.Details"

			''' <summary>
			''' display Class Name
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_PackageOrderSelection(displaySchema, displayKey)
			End Sub

			''' <summary>
			''' Unlike the other dispatchers, this one sets no SourceSchema first. Each list filler
			''' sets its own, so an unknown key throws with SourceSchema as the caller left it.
			''' </summary>
			Private Sub Fill_PackageOrderSelection(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Select Case displayKey
					Case List
						Fill_PackageOrderSelection_List(displaySchema, displayKey)
					Case ListDetails
						Fill_PackageOrderSelection_ListDetails(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			Private Sub Fill_PackageOrderSelection_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim schPackageOrderSelection As New Schema.View.PackageOrderSelectionList

				' This one instance serves both as SourceSchema and as the source of every field
				' row.
				displaySchema.SourceSchema = schPackageOrderSelection
				' Requests the DISTINCT keyword for this source, so duplicate rows returned by the
				' view are collapsed.
				displaySchema.UseDistinctKeyword = True

				' Fields are named one by one instead of walking ViewFields. Rows therefore appear
				' in this call order, and any view column not listed is left out. Of the ten
				' listed, GUID, SortOrder and Package_Action are hidden, leaving seven visible.
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.GUID, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				' Quantity_To_Create is the only field in either package list marked Editable;
				' every other row is read-only for existing records.
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.Quantity_To_Create, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.Package_Name, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.Package_Type, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.Description, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.Total_One_Time_Cost, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.Total_Recurring_Cost, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.Limit_By_Subscriber_Type, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				' SortOrder is added hidden, like GUID, so it is in the row set without appearing
				' as a visible column.
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.SortOrder, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				' Package_Action, the list's second sort key, is added hidden too: DISTINCT rows can only be ordered by their own columns.
				Fill_PackageOrderSelection_List_AddField(Schema.View.PackageOrderSelectionList.Fields.Package_Action, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)

				' Named after the view, matching the source name given to each row.
				displaySchema.DisplayTable.TableName = schPackageOrderSelection.ViewName
			End Sub

			''' <summary>
			''' Resolves the enum member through ViewFieldItem and supplies the view name as the
			''' row's source, so callers pass only the field, its visibility and its read-only mode.
			''' Its parameters put visibility before read-only, the reverse of the order
			''' Fill__SingleField takes them in.
			''' </summary>
			Private Sub Fill_PackageOrderSelection_List_AddField(ByVal whichField As Schema.View.PackageOrderSelectionList.Fields, ByVal isVisible As Schema.BaseDisplayCustomization.Visibility, ByVal isReadOnly As Schema.BaseDisplayCustomization.IsReadonly, ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, ByVal schPackageOrderSelection As Schema.View.PackageOrderSelectionList)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, schPackageOrderSelection.ViewFieldItem(whichField), isReadOnly, schPackageOrderSelection.ViewName, isVisible)
			End Sub

			''' <summary>
			''' Builds the item-detail list for the ListDetails key from seven PackageItemDetailList
			''' fields. GUID is hidden and the other six are shown, none are editable, and DISTINCT
			''' is requested as in the package list.
			''' </summary>
			Private Sub Fill_PackageOrderSelection_ListDetails(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim schPackageOrderSelection As New Schema.View.PackageItemDetailList

				displaySchema.SourceSchema = schPackageOrderSelection
				displaySchema.UseDistinctKeyword = True

				' Rows appear in call order, with the GUID row first and hidden.
				Fill_PackageOrderSelection_ListDetails_AddField(Schema.View.PackageItemDetailList.Fields.GUID, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_ListDetails_AddField(Schema.View.PackageItemDetailList.Fields.Type, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_ListDetails_AddField(Schema.View.PackageItemDetailList.Fields.Category, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_ListDetails_AddField(Schema.View.PackageItemDetailList.Fields.Name, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_ListDetails_AddField(Schema.View.PackageItemDetailList.Fields.Quantity, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_ListDetails_AddField(Schema.View.PackageItemDetailList.Fields.One_Time_Cost, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)
				Fill_PackageOrderSelection_ListDetails_AddField(Schema.View.PackageItemDetailList.Fields.Recurring_Cost, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, displaySchema, displayKey, schPackageOrderSelection)

				' Named after the detail view, matching the source name passed to each row.
				displaySchema.DisplayTable.TableName = schPackageOrderSelection.ViewName
			End Sub

			''' <summary>
			''' Same shape as the package-list helper, but typed to PackageItemDetailList.Fields and
			''' its schema, so each helper accepts only its own view's enum.
			''' </summary>
			Private Sub Fill_PackageOrderSelection_ListDetails_AddField(ByVal whichField As Schema.View.PackageItemDetailList.Fields, ByVal isVisible As Schema.BaseDisplayCustomization.Visibility, ByVal isReadOnly As Schema.BaseDisplayCustomization.IsReadonly, ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String, ByVal schPackageOrderSelection As Schema.View.PackageItemDetailList)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, schPackageOrderSelection.ViewFieldItem(whichField), isReadOnly, schPackageOrderSelection.ViewName, isVisible)
			End Sub

		End Class

		Partial Public Class PortalTroubleHistoryList
			Inherits DisplayClassBase
			''' <summary>
			''' Feeds DisplayClassName, FriendlyName and the single key
			''' "PortalTroubleHistoryList.List".
			''' </summary>
			Friend Const ClassName As String = "PortalTroubleHistoryList"

			'displayKey
			Public Const List As String = ClassName & ".List"

			''' <summary>
			''' display Class Name
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_PortalTroubleHistoryList(displaySchema, displayKey)
			End Sub

			''' <summary>
			''' Sets the trouble-history view as SourceSchema for every key, then routes List to its
			''' list filler and any other key to the throw.
			''' </summary>
			Private Sub Fill_PortalTroubleHistoryList(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.View.PortalTroubleHistoryList
				Select Case displayKey
					Case List
						Fill_PortalTroubleHistoryList_List(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

		End Class
	End Class

End Namespace
