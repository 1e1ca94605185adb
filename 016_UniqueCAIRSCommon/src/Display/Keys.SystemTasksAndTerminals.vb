' Nested classes of Keys, each derived from DisplayClassBase, describe how the fields of one
' schema or view are laid out for display. FillDisplaySchema receives a DisplaySchemaData and a
' display key. It sets the SourceSchema, then matches the key against constants built as ClassName
' plus a suffix such as ".List" or ".InsertUpdate". The matching routine passes each chosen field
' to Fill__SingleField with a read-only setting and a visibility setting, then names the
' DisplayTable after the source table or view. Keys that match no constant go to
' ThrowDisplayItemClassNotFoundException, while SQLCommandWindow hands all filling to the base
' class defaults.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema

Namespace Display

	Partial Public Class Keys

		''' <summary>
		''' Layouts for Schema.SystemTaskListGroups; its two keys show the same two fields and
		''' differ only in the read-only setting.
		''' </summary>
		Public Class SystemTaskListGroups
			Inherits DisplayClassBase

			''' <summary>
			''' Prefix of both keys and the value returned by DisplayClassName, so changing it
			''' changes key strings such as "SystemTaskListGroups.List".
			''' </summary>
			Friend Const ClassName As String = "SystemTaskListGroups"

			''' <summary>
			''' Resolves to "SystemTaskListGroups.InsertUpdate"; callers must pass exactly this text
			''' for Fill_SystemTaskListGroups to pick the edit layout.
			''' </summary>
			Public Const InsertUpdate As String = SystemTaskListGroups.ClassName & ".InsertUpdate"

			Public Const List As String = SystemTaskListGroups.ClassName & ".List"

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return SystemTaskListGroups.ClassName
				End Get
			End Property

			''' <summary>
			''' Entry point from the base class; all the work is done by Fill_SystemTaskListGroups.
			''' </summary>
			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_SystemTaskListGroups(displaySchema, displayKey)
			End Sub

			''' <summary>
			''' Returns the same text as DisplayClassName, i.e. ClassName.
			''' </summary>
			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			''' <summary>
			''' SourceSchema is replaced before the key is checked, so it is overwritten even when
			''' the key falls to ThrowDisplayItemClassNotFoundException.
			''' </summary>
			Private Sub Fill_SystemTaskListGroups(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.SystemTaskListGroups
				Select Case displayKey
					Case SystemTaskListGroups.List
						Fill_SystemTaskListGroups_List(displaySchema, displayKey)
					Case SystemTaskListGroups.InsertUpdate
						Fill_SystemTaskListGroups_InsertUpdate(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			''' <summary>
			''' GUID is hidden and read-only for existing records, and Task_Group_Name is shown; the
			''' table name is set only after both fields are added.
			''' </summary>
			Private Sub Fill_SystemTaskListGroups_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim theData As New Schema.SystemTaskListGroups
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListGroups.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, theData.TableName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListGroups.Fields.Task_Group_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, theData.TableName, BaseDisplayCustomization.Visibility.TrueValue)
				displaySchema.DisplayTable.TableName = theData.TableName
			End Sub

			''' <summary>
			''' Same two fields as the List layout, but both Editable; GUID stays hidden.
			''' </summary>
			Private Sub Fill_SystemTaskListGroups_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim theData As New Schema.SystemTaskListGroups
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListGroups.Fields.GUID), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListGroups.Fields.Task_Group_Name), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.TrueValue)
				displaySchema.DisplayTable.TableName = theData.TableName
			End Sub

		End Class

		''' <summary>
		''' Layouts for Schema.SystemTaskListTasks: List derives its fields from the schema's
		''' DBFields, while InsertUpdate names its fields one by one.
		''' </summary>
		Public Class SystemTaskListTasks
			Inherits DisplayClassBase

			Friend Const ClassName As String = "SystemTaskListTasks"

			Public Const InsertUpdate As String = SystemTaskListTasks.ClassName & ".InsertUpdate"

			Public Const List As String = SystemTaskListTasks.ClassName & ".List"

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return SystemTaskListTasks.ClassName
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_SystemTaskListTasks(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			''' <summary>
			''' Same dispatch pattern as the groups class: SourceSchema is set first and the key
			''' chooses the layout.
			''' </summary>
			Private Sub Fill_SystemTaskListTasks(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.SystemTaskListTasks
				Select Case displayKey
					Case SystemTaskListTasks.List
						Fill_SystemTaskListTasks_List(displaySchema, displayKey)
					Case SystemTaskListTasks.InsertUpdate
						Fill_SystemTaskListTasks_InsertUpdate(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			''' <summary>
			''' Looping over DBFields means a column added to the schema appears in this list
			''' automatically, visible and editable, unless it is named in the Select Case below.
			''' </summary>
			Private Sub Fill_SystemTaskListTasks_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim theData As New Schema.SystemTaskListTasks
				' Replaces the instance assigned in Fill_SystemTaskListTasks, so SourceSchema is
				' the very object whose fields are enumerated here.
				displaySchema.SourceSchema = theData

				'By default the columns get visible and editable. Then with every column, dependent on it
				'This can also be achieved differently, by having a Look-Up Table for each Action (displayKey)
				'and then use it to look at the field-name that is to be treated, and handle action accordingly
				For Each item As Unique.Utilities.DBField In theData.DBFields
					'By default set to Visible-True, Editable
					Dim editability As BaseDisplayCustomization.IsReadonly
					Dim visibility As BaseDisplayCustomization.Visibility
					'see if this should be hidden
					Select Case item.NameInView
						' GUID is matched by the literal text against NameInView, while the other
						' hidden columns are matched through theData.Fn; a field whose NameInView
						' is "GUID" ends up hidden and read-only for existing records.
						Case "GUID"
							visibility = BaseDisplayCustomization.Visibility.FalseValue
							editability = BaseDisplayCustomization.IsReadonly.ForExistingRecords
						Case theData.Fn(Schema.SystemTaskListTasks.Fields.TaskGroupGUID)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
							editability = BaseDisplayCustomization.IsReadonly.ForExistingRecords
						Case theData.Fn(Schema.SystemTaskListTasks.Fields.Is_Reported)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
							editability = BaseDisplayCustomization.IsReadonly.ForExistingRecords
						' Every column not listed above, for example Task_Name, is shown and
						' editable.
						Case Else
							editability = BaseDisplayCustomization.IsReadonly.Editable
							visibility = BaseDisplayCustomization.Visibility.TrueValue
					End Select
					'Now with the given Info, fill the Table element with required elements
					Fill__SingleField(displaySchema.DisplayTable, displayKey, item, editability, theData.TableName, visibility)
				Next
				displaySchema.DisplayTable.TableName = theData.TableName
			End Sub

			''' <summary>
			''' Only these six fields are added, so a new schema column does not reach the edit
			''' layout until a line is added here; all are Editable, and GUID and TaskGroupGUID are
			''' hidden.
			''' </summary>
			Private Sub Fill_SystemTaskListTasks_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim theData As New Schema.SystemTaskListTasks
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListTasks.Fields.GUID), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListTasks.Fields.TaskGroupGUID), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListTasks.Fields.Task_Name), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListTasks.Fields.Completed), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListTasks.Fields.Task_URL), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.TrueValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.SystemTaskListTasks.Fields.Task_Description), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.TrueValue)
				displaySchema.DisplayTable.TableName = theData.TableName
			End Sub

		End Class

		''' <summary>
		''' Has no key constants of its own; filling and item lookup both defer to DisplayClassBase.
		''' </summary>
		Public Class SQLCommandWindow
			Inherits DisplayClassBase

			Friend Const ClassName As String = "SQLCommandWindow"

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return SQLCommandWindow.ClassName
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			''' <summary>
			''' The only branch is Case Else, so every key is resolved by the base
			''' GetDisplayItemClass.
			''' </summary>
			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
				Select Case displayKey
					Case Else
						Return MyBase.GetDisplayItemClass(displayKey)
				End Select
			End Function

			Private Sub Fill_SystemTaskListTasks(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.SystemTaskListTasks
				Select Case displayKey
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

		End Class

		''' <summary>
		''' Layouts for terminals, with three keys; two keys read Schema.Terminal and one reads a
		''' building/cable/service view.
		''' </summary>
		Public Class Terminal
			Inherits DisplayClassBase

			Friend Const ClassName As String = "Terminal"

			Public Const List As String = Terminal.ClassName & ".List"

			Public Const InsertUpdate As String = Terminal.ClassName & ".InsertUpdate"

			''' <summary>
			''' Resolves to "Terminal.List.ByConnectionService". It begins with the List key's text,
			''' but Select Case compares whole strings, so it reaches its own branch.
			''' </summary>
			Public Const ListByConnectionService As String = Terminal.ClassName & ".List.ByConnectionService"

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return Terminal.ClassName
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_Terminal(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			''' <summary>
			''' Schema.Terminal is set first because Fill_Terminal_InsertUpdate and
			''' Fill_Terminal_List read their fields from SourceSchema;
			''' Fill_Terminal_ListConnectionService later swaps it for a view.
			''' </summary>
			Private Sub Fill_Terminal(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				displaySchema.SourceSchema = New Schema.Terminal
				Select Case displayKey
					Case Terminal.InsertUpdate
						Fill_Terminal_InsertUpdate(displaySchema, displayKey)
					Case Terminal.List
						Fill_Terminal_List(displaySchema, displayKey)
					Case Terminal.ListByConnectionService
						Fill_Terminal_ListConnectionService(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			''' <summary>
			''' Depends on Fill_Terminal having set SourceSchema. For GUID it passes True to the
			''' read-only helper and False to the visibility helper, and every other field gets the
			''' reverse.
			''' </summary>
			Private Sub Fill_Terminal_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				For Each item As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
					Fill__SingleField(displaySchema.DisplayTable, displayKey, item, FillReadOnlyBooleanToEnum(item.PermName = "GUID"), displaySchema.SourceSchema.TableOrViewName, FillVisibleBooleanToEnum(item.PermName <> "GUID"))
				Next
				displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
			End Sub

			''' <summary>
			''' Fields come from SourceSchema.DataFields and are matched on PermName; theData serves
			''' only to produce field names through Fn.
			''' </summary>
			Private Sub Fill_Terminal_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim theData As New Schema.Terminal
				'By default the columns get visible and editable. Then with every column, dependent on it
				'This can also be achieved differently, by having a Look-Up Table for each Action (displayKey)
				'and then use it to look at the field-name that is to be treated, and handle action accordingly
				For Each item As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
					'by default set to Visible-True, Editable
					Dim editability As BaseDisplayCustomization.IsReadonly
					Dim visibility As BaseDisplayCustomization.Visibility
					Dim fill As Boolean = True
					'see if this should be hidden
					Select Case item.PermName
						' GUID is hidden and read-only for existing records, while BuildingGUID is
						' hidden but remains Editable.
						Case theData.Fn(Schema.Terminal.Fields.GUID)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
							editability = BaseDisplayCustomization.IsReadonly.ForExistingRecords
						Case theData.Fn(Schema.Terminal.Fields.BuildingGUID)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
							editability = BaseDisplayCustomization.IsReadonly.Editable
						' Any other Terminal column is visible and editable.
						Case Else
							visibility = BaseDisplayCustomization.Visibility.TrueValue
							editability = BaseDisplayCustomization.IsReadonly.Editable
					End Select
					'Now with the given Info, fill the Table element with required elements
					If fill Then
						Fill__SingleField(displaySchema.DisplayTable, displayKey, item, editability, displaySchema.SourceSchema.TableOrViewName, visibility)
					End If
				Next
				displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
			End Sub

			''' <summary>
			''' Lists terminals through the Schema.View.BuildingCableService view, which replaces
			''' the Schema.Terminal source set by Fill_Terminal.
			''' </summary>
			Private Sub Fill_Terminal_ListConnectionService(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

				Dim theData As New Schema.View.BuildingCableService
				displaySchema.SourceSchema = theData

				For Each item As Unique.Utilities.DBField In theData.ViewFields
					' Initialised once per field and never changed in the Select Case, so every
					' view column gets the same read-only setting; only visibility varies.
					Dim editability As BaseDisplayCustomization.IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
					Dim visibility As BaseDisplayCustomization.Visibility
					'see if this should be hidden
					Select Case item.NameInView
						' Nine named view columns are hidden, for example Terminal_Name and
						' Building_Type; all other view columns are shown.
						Case theData.Fn(Schema.View.BuildingCableService.Fields.TerminalGUID)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.BuildingCableService.Fields.BuildingGUID)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.BuildingCableService.Fields.ConnectionGUID)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.BuildingCableService.Fields.Building_Name)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.BuildingCableService.Fields.Terminal_Name)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.BuildingCableService.Fields.Terminal_Type)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.BuildingCableService.Fields.Directory_Building_Name)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.BuildingCableService.Fields.Building_Type)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.BuildingCableService.Fields.Terminal_ID)
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case Else
							visibility = BaseDisplayCustomization.Visibility.TrueValue
					End Select
					' Fields are tagged with the view's ViewName rather than a table name.
					Fill__SingleField(displaySchema.DisplayTable, displayKey, item, editability, theData.ViewName, visibility)
				Next
				' Of the layouts in these classes, only this one sets SkipFillSchema, after all
				' view fields have been added.
				displaySchema.SkipFillSchema = True
				displaySchema.DisplayTable.TableName = theData.ViewName
			End Sub

		End Class

		''' <summary>
		''' Layouts for Schema.TerminalType: List names two fields explicitly, and InsertUpdate
		''' loops over every field.
		''' </summary>
		Public Class TerminalType
			Inherits DisplayClassBase

			Friend Const ClassName As String = "TerminalType"

			Public Const List As String = TerminalType.ClassName & ".List"

			Public Const InsertUpdate As String = TerminalType.ClassName & ".InsertUpdate"

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return TerminalType.ClassName
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_TerminalType(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			Private Sub Fill_TerminalType(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				' Set before dispatch, although both layout routines below build their own
				' instance to read fields and the table name.
				displaySchema.SourceSchema = New Schema.TerminalType
				Select Case displayKey
					Case TerminalType.List
						Fill_TerminalType_List(displaySchema, displayKey)
					Case TerminalType.InsertUpdate
						Fill_TerminalType_InsertUpdate(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			''' <summary>
			''' GUID is hidden and read-only for existing records, and Terminal_Type is visible and
			''' editable.
			''' </summary>
			Private Sub Fill_TerminalType_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim theData As New Schema.TerminalType
				Dim fields As Unique.Utilities.DBFieldCollection = theData.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.TerminalType.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, theData.TableName, BaseDisplayCustomization.Visibility.FalseValue)
				Fill__SingleField(displaySchema.DisplayTable, displayKey, theData(Schema.TerminalType.Fields.Terminal_Type), BaseDisplayCustomization.IsReadonly.Editable, theData.TableName, BaseDisplayCustomization.Visibility.TrueValue)
				displaySchema.DisplayTable.TableName = theData.TableName
			End Sub

			''' <summary>
			''' Uses the same GUID boolean pattern as Fill_Terminal_InsertUpdate, but reads DBFields
			''' from a new instance and takes the name from TableName, not from SourceSchema.
			''' </summary>
			Private Sub Fill_TerminalType_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim theData As New Schema.TerminalType
				For Each item As Unique.Utilities.DBField In theData.DBFields
					Fill__SingleField(displaySchema.DisplayTable, displayKey, item, FillReadOnlyBooleanToEnum(item.PermName = "GUID"), theData.TableName, FillVisibleBooleanToEnum(item.PermName <> "GUID"))
				Next
				displaySchema.DisplayTable.TableName = theData.TableName
			End Sub

		End Class

		Partial Public Class TerminalConnection
			Inherits DisplayClassBase

			''' <summary>
			''' Prefix of the three TerminalConnection keys, e.g. "TerminalConnection.List".
			''' </summary>
			Friend Const ClassName As String = "TerminalConnection"

			Public Const List As String = TerminalConnection.ClassName & ".List"

			Public Const InsertUpdate As String = TerminalConnection.ClassName & ".InsertUpdate"

			''' <summary>
			''' Resolves to "TerminalConnection.List.ByConnection" and is matched as a whole string,
			''' separate from List.
			''' </summary>
			Public Const ListByConnection As String = TerminalConnection.ClassName & ".List.ByConnection"

			Public Overrides ReadOnly Property Description() As String
				Get
					Return String.Empty
				End Get
			End Property

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return TerminalConnection.ClassName
				End Get
			End Property

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Fill_TerminalConnection(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return DisplayClassName
				End Get
			End Property

			''' <summary>
			''' Unlike the other dispatchers here, this one does not assign SourceSchema before
			''' matching the key; Fill_TerminalConnection_List assigns its own view instance.
			''' </summary>
			Private Sub Fill_TerminalConnection(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Select Case displayKey
					Case TerminalConnection.List
						Fill_TerminalConnection_List(displaySchema, displayKey)
					Case TerminalConnection.ListByConnection
						Fill_TerminalConnection_ListByConnection(displaySchema, displayKey)
					Case TerminalConnection.InsertUpdate
						Fill_TerminalConnection_InsertUpdate(displaySchema, displayKey)
					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select
			End Sub

			''' <summary>
			''' The list is built from the TerminalConnectionList view, so SourceSchema and the
			''' table name both refer to that view.
			''' </summary>
			Private Sub Fill_TerminalConnection_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim theData As New Schema.View.TerminalConnectionList
				displaySchema.SourceSchema = theData

				'By default the columns get visible and editable. Then with every column, dependent on it
				'This can also be achieved differently, by having a Look-Up Table for each Action (displayKey)
				'and then use it to look at the field-name that is to be treated, and handle action accordingly
				For Each item As Unique.Utilities.DBField In theData.ViewFields
					'by default set to Visible-True, Editable
					Dim editability As BaseDisplayCustomization.IsReadonly
					Dim visibility As BaseDisplayCustomization.Visibility
					'see if this should be hidden
					Select Case item.NameInView
						' BuildingGUID, TerminalGUID and the row GUID are hidden and read-only for
						' existing records.
						Case theData.Fn(Schema.View.TerminalConnectionList.Fields.GUID)
							editability = BaseDisplayCustomization.IsReadonly.ForExistingRecords
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.TerminalConnectionList.Fields.BuildingGUID)
							editability = BaseDisplayCustomization.IsReadonly.ForExistingRecords
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						Case theData.Fn(Schema.View.TerminalConnectionList.Fields.TerminalGUID)
							editability = BaseDisplayCustomization.IsReadonly.ForExistingRecords
							visibility = BaseDisplayCustomization.Visibility.FalseValue
						' ConnectionGUID gets the same settings as the default branch, visible and
						' editable, unlike the other three GUID columns.
						Case theData.Fn(Schema.View.TerminalConnectionList.Fields.ConnectionGUID)
							editability = BaseDisplayCustomization.IsReadonly.Editable
							visibility = BaseDisplayCustomization.Visibility.TrueValue
						Case Else
							editability = BaseDisplayCustomization.IsReadonly.Editable
							visibility = BaseDisplayCustomization.Visibility.TrueValue
					End Select
					Fill__SingleField(displaySchema.DisplayTable, displayKey, item, editability, theData.ViewName, visibility)
				Next
				displaySchema.DisplayTable.TableName = theData.ViewName
			End Sub

		End Class

	End Class

End Namespace
