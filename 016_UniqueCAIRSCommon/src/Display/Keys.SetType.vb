' Builds display schemas for set-type records and their related buttons, images, feature lists and
' expansion modules. Each nested class takes a display key string, points the schema's
' SourceSchema at a matching Schema object, and hands one field at a time to Fill__SingleField
' with a read-only mode and a visibility. Callers enter through a FillDisplaySchema override,
' which passes straight to a private dispatcher that matches the key against the class's key
' constants and sends any other key to ThrowDisplayItemClassNotFoundException. Every fill routine
' ends by giving DisplayTable the source table or view name, so the DisplaySchemaData passed in
' must already hold a DisplayTable. Most routines lock and hide a field named "GUID" and show
' everything else, and a few classes set these per field instead.
Option Strict On
Option Explicit On
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Defaults
Namespace Display
Partial Public Class Keys

	Partial Public Class SetDevice
		Inherits Interfaces.DisplayClassBase
#Region " Must Implement "

		''' <summary>
		''' Sets SourceSchema to a new Schema.SetType before branching. The InsertUpdate branch
		''' keeps that value, List replaces it with another Schema.SetType, and Select replaces it
		''' with the Schema.View.SetDevice view. A key that matches none of the three goes to
		''' ThrowDisplayItemClassNotFoundException before this method has added any fields.
		''' </summary>
		Private Sub Fill_SetDevice(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetType
			Select Case displayKey
				Case InsertUpdate : Fill_SetDevice_InsertUpdate(displaySchema, displayKey)
				Case List : Fill_SetDevice_List(displaySchema, displayKey)
				' Select is a reserved word in Visual Basic, so the brackets are what let the
				' constant be used as a case value here.
				Case [Select] : Fill_SetDevice_Select(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Adds every DBField of Schema.SetType, in the order the schema lists them. For example, a
		''' field whose PermName is "GUID" passes True to the read-only converter and False to the
		''' visibility converter, so it is locked and hidden. Any other field passes False and True,
		''' so it is editable and shown.
		''' </summary>
		Private Sub Fill_SetDevice_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetType
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 FillReadOnlyBooleanToEnum(field.PermName = "GUID"), schemaInfo.TableName, _
				 FillVisibleBooleanToEnum(field.PermName <> "GUID"))
			Next
			' Set after the loop so the display table carries the same table name as the
			' Schema.SetType source chosen for this key.
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
		''' <summary>
		''' Adds only three named fields rather than the whole field list. Any other column of
		''' Schema.SetType is absent from this display. The fields reach Fill__SingleField in the
		''' order of these calls: GUID, then Set_Category, then Set_Type_Name.
		''' </summary>
		Private Sub Fill_SetDevice_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetType
			displaySchema.SourceSchema = schemaInfo
			' Holds the enum member currently being looked up through DBFieldItem. It is
			' reassigned before each call in the With block.
			Dim field As Schema.SetType.Fields
			With schemaInfo
				' GUID is added hidden but still flagged ForExistingRecords, the same as the two
				' visible fields that follow.
				field = Schema.SetType.Fields.GUID
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DBFieldItem(field), _
				BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.FalseValue)
				field = Schema.SetType.Fields.Set_Category
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DBFieldItem(field), _
				 BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
				field = Schema.SetType.Fields.Set_Type_Name
				Fill__SingleField(displaySchema.DisplayTable, displayKey, .DBFieldItem(field), _
				 BaseDisplayCustomization.IsReadonly.ForExistingRecords, .TableName, BaseDisplayCustomization.Visibility.TrueValue)
				displaySchema.DisplayTable.TableName = .TableName
			End With
		End Sub
		''' <summary>
		''' Reads from the Schema.View.SetDevice view, so it iterates ViewFields and uses ViewName
		''' where the other routines use DBFields and TableName. There is no GUID special case here:
		''' every view field is visible and marked ForExistingRecords.
		''' </summary>
		Private Sub Fill_SetDevice_Select(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.View.SetDevice
			displaySchema.SourceSchema = schemaInfo
			For Each field As Unique.Utilities.DBField In schemaInfo.ViewFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaInfo.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
			Next
			' The display table is named after the view, not a base table. Anything that reads
			' DisplayTable.TableName for the Select key therefore sees the view name.
			displaySchema.DisplayTable.TableName = schemaInfo.ViewName
		End Sub
#End Region

	End Class

	''' <summary>
	''' Display class for the Schema.SetTypeButton table. It accepts a single key and applies the
	''' standard GUID rule.
	''' </summary>
	Public Class SetTypeButton
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		''' <summary>
		''' This name is the prefix of every key constant in the class and is also the value of
		''' DisplayClassName and FriendlyName. Changing it changes the key strings that callers must
		''' pass.
		''' </summary>
		Friend Const ClassName As String = "SetTypeButton"

#End Region
#Region " Must Implement "
		''' <summary>
		''' Evaluates to "SetTypeButton.InsertUpdate". This is the only key Fill_SetTypeButton
		''' accepts.
		''' </summary>
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return SetTypeButton.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_SetTypeButton(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		''' <summary>
		''' The source schema is assigned before the key is checked. An unknown key therefore still
		''' leaves SourceSchema set when the exception helper is called.
		''' </summary>
		Private Sub Fill_SetTypeButton(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetTypeButton
			Select Case displayKey
				Case InsertUpdateList : Fill_SetTypeButton_InsertUpdate(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' GUID is read-only and hidden, and every other SetTypeButton field is editable and
		''' visible. Fields are added in DBFields order.
		''' </summary>
		Private Sub Fill_SetTypeButton_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetTypeButton
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 FillReadOnlyBooleanToEnum(field.PermName = "GUID"), schemaInfo.TableName, _
				 FillVisibleBooleanToEnum(field.PermName <> "GUID"))
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
#End Region

	End Class

	''' <summary>
	''' Display class for the Schema.SetTypeBySwitchType table. It hides two named columns as well
	''' as GUID.
	''' </summary>
	Public Class SetTypeBySwitchType
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		Friend Const ClassName As String = "SetTypeBySwitchType"

#End Region
#Region " Must Implement "
		''' <summary>
		''' Evaluates to "SetTypeBySwitchType.InsertUpdate".
		''' </summary>
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return SetTypeBySwitchType.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_SetTypeBySwitchType(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		Private Sub Fill_SetTypeBySwitchType(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetTypeBySwitchType
			Select Case displayKey
				Case InsertUpdateList : Fill_SetTypeBySwitchType_InsertUpdate(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Three outcomes per field. SetTypeGUID and SwitchType are Editable but hidden. GUID falls
		''' to the Else branch and becomes read-only and hidden. Any other field is editable and
		''' visible.
		''' </summary>
		Private Sub Fill_SetTypeBySwitchType_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetTypeBySwitchType
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				' The match compares PermName with the enum member's name from ToString. If a
				' member is renamed without its column's PermName changing, that column drops into
				' the Else branch and becomes visible.
				If field.PermName = Schema.SetTypeBySwitchType.Fields.SetTypeGUID.ToString OrElse _
				 field.PermName = Schema.SetTypeBySwitchType.Fields.SwitchType.ToString Then
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
					BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
					BaseDisplayCustomization.Visibility.FalseValue)
				Else
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
					 FillReadOnlyBooleanToEnum(field.PermName = "GUID"), schemaInfo.TableName, _
					 FillVisibleBooleanToEnum(field.PermName <> "GUID"))
				End If
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
#End Region

	End Class

	''' <summary>
	''' Display class for the Schema.SetTypeVirtualButton table. It has two key constants.
	''' </summary>
	Public Class SetTypeVirtualButton
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		Friend Const ClassName As String = "SetTypeVirtualButton"

#End Region
#Region " Must Implement "
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		''' <summary>
		''' Evaluates to "SetTypeVirtualButton.List". It differs from InsertUpdateList only in the
		''' suffix.
		''' </summary>
		Public Const ListOnly As String = ClassName & ".List"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return SetTypeVirtualButton.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_SetTypeVirtualButton(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		Private Sub Fill_SetTypeVirtualButton(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetTypeVirtualButton
			Select Case displayKey
				' Both keys are routed to Fill_SetTypeVirtualButton_List, so InsertUpdateList and
				' ListOnly produce the same six-field display.
				Case InsertUpdateList : Fill_SetTypeVirtualButton_List(displaySchema, displayKey)
				Case ListOnly : Fill_SetTypeVirtualButton_List(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Iterates every field. GUID and SetTypeBySwitchTypeGUID are hidden, and all remaining
		''' fields, Button_Type included, are visible. Every field here is Editable, so GUID is not
		''' read-only in this routine.
		''' </summary>
		Private Sub Fill_SetTypeVirtualButton_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetTypeVirtualButton
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				If field.PermName = Schema.SetTypeVirtualButton.Fields.GUID.ToString OrElse _
				 field.PermName = Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID.ToString Then
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
					BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
					BaseDisplayCustomization.Visibility.FalseValue)
				ElseIf field.PermName = Schema.SetTypeVirtualButton.Fields.Button_Type.ToString Then
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
					BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
					BaseDisplayCustomization.Visibility.TrueValue)
				Else
					Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
					BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
					BaseDisplayCustomization.Visibility.TrueValue)
				End If
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
		''' <summary>
		''' Adds six fixed fields in this call order. GUID and SetTypeBySwitchTypeGUID are hidden
		''' and ForExistingRecords. Button_Type, Virtual_Button_Number, Group_Number and
		''' SetTypeButtonGUID are visible and Editable. This routine does not set SourceSchema, so
		''' it relies on the dispatcher having done that first.
		''' </summary>
		Private Sub Fill_SetTypeVirtualButton_List(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetTypeVirtualButton
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaInfo.DBFieldItem(Schema.SetTypeVirtualButton.Fields.GUID), _
			BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaInfo.TableName, _
			BaseDisplayCustomization.Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaInfo.DBFieldItem(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID), _
			BaseDisplayCustomization.IsReadonly.ForExistingRecords, schemaInfo.TableName, _
			BaseDisplayCustomization.Visibility.FalseValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaInfo.DBFieldItem(Schema.SetTypeVirtualButton.Fields.Button_Type), _
			BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
			BaseDisplayCustomization.Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaInfo.DBFieldItem(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number), _
			BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
			BaseDisplayCustomization.Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaInfo.DBFieldItem(Schema.SetTypeVirtualButton.Fields.Group_Number), _
			BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
			BaseDisplayCustomization.Visibility.TrueValue)
			Fill__SingleField(displaySchema.DisplayTable, displayKey, schemaInfo.DBFieldItem(Schema.SetTypeVirtualButton.Fields.SetTypeButtonGUID), _
			BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
			BaseDisplayCustomization.Visibility.TrueValue)
			' The table name comes from a separate Schema.SetTypeVirtualButton instance. It is the
			' same type the dispatcher assigned as SourceSchema.
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
#End Region

	End Class

	''' <summary>
	''' Display class for the Schema.SetTypeImage table. It accepts a single key and applies the
	''' standard GUID rule.
	''' </summary>
	Public Class SetTypeImage
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		Friend Const ClassName As String = "SetTypeImage"

#End Region
#Region " Must Implement "
		''' <summary>
		''' Evaluates to "SetTypeImage.InsertUpdate".
		''' </summary>
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return SetTypeImage.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_SetTypeImage(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		Private Sub Fill_SetTypeImage(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetTypeImage
			Select Case displayKey
				Case InsertUpdateList : Fill_SetTypeImage_InsertUpdate(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' GUID is read-only and hidden, and every other image field is editable and visible, in
		''' DBFields order.
		''' </summary>
		Private Sub Fill_SetTypeImage_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetTypeImage
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 FillReadOnlyBooleanToEnum(field.PermName = "GUID"), schemaInfo.TableName, _
				 FillVisibleBooleanToEnum(field.PermName <> "GUID"))
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
#End Region

	End Class

	''' <summary>
	''' Display class for the Schema.SetType table itself. It offers an edit display and an export
	''' display.
	''' </summary>
	Public Class SetType
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		Friend Const ClassName As String = "SetType"

#End Region
#Region " Must Implement "
		''' <summary>
		''' InsertUpdateList, InsertUpdate and List all evaluate to the same string,
		''' "SetType.InsertUpdate". Export is "SetType.Export".
		''' </summary>
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
		Public Const List As String = ClassName & ".InsertUpdate"
		Public Const Export As String = ClassName & ".Export"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return SetType.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_SetType(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		Private Sub Fill_SetType(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetType
			' Select Case takes the first case that matches. Any of the three
			' "SetType.InsertUpdate" constants passed by a caller therefore lands in the
			' InsertUpdate branch.
			Select Case displayKey
				Case InsertUpdate : Fill_SetType_InsertUpdate(displaySchema, displayKey)
				Case Export : Fill_SetType_Export(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		Private Sub Fill_SetType_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetType
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 FillReadOnlyBooleanToEnum(field.PermName = "GUID"), schemaInfo.TableName, _
				 FillVisibleBooleanToEnum(field.PermName <> "GUID"))
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
		''' <summary>
		''' Applies the same GUID rule as the InsertUpdate routine over the same fields. The only
		''' difference reaching Fill__SingleField is the displayKey, "SetType.Export".
		''' </summary>
		Private Sub Fill_SetType_Export(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetType
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 FillReadOnlyBooleanToEnum(field.PermName = "GUID"), schemaInfo.TableName, _
				 FillVisibleBooleanToEnum(field.PermName <> "GUID"))
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
#End Region

	End Class

#Region " Single List Classes "
	''' <summary>
	''' Display class whose source is Schema.SetTypeGroupAllowedHardFeature. Its class name and keys
	''' use AllowedHardFeatures.
	''' </summary>
	Public Class AllowedHardFeatures
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		Friend Const ClassName As String = "AllowedHardFeatures"

#End Region
#Region " Must Implement "
		''' <summary>
		''' Evaluates to "AllowedHardFeatures.InsertUpdate".
		''' </summary>
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return AllowedHardFeatures.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_AllowedHardFeatures(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		Private Sub Fill_AllowedHardFeatures(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetTypeGroupAllowedHardFeature
			Select Case displayKey
				Case InsertUpdateList : Fill_AllowedHardFeatures_InsertUpdate(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Every field is Editable, and only SetTypeBySwitchGUID is hidden. For example, a field
		''' named "GUID" is passed True for visibility here, so it shows and can be edited, unlike
		''' in the soft-feature class.
		''' </summary>
		Private Sub Fill_AllowedHardFeatures_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetTypeGroupAllowedHardFeature
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 BaseDisplayCustomization.IsReadonly.Editable, schemaInfo.TableName, _
				  FillVisibleBooleanToEnum(field.PermName <> Schema.SetTypeGroupAllowedHardFeature.Fields.SetTypeBySwitchGUID.ToString))
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
#End Region

	End Class
	''' <summary>
	''' Display class whose source is Schema.SetTypeGroupAllowedSoftFeature. Unlike its hard-feature
	''' counterpart, it uses the standard GUID rule.
	''' </summary>
	Public Class AllowedSoftFeatures
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		Friend Const ClassName As String = "AllowedSoftFeatures"

#End Region
#Region " Must Implement "
		''' <summary>
		''' Evaluates to "AllowedSoftFeatures.InsertUpdate".
		''' </summary>
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return AllowedSoftFeatures.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_AllowedSoftFeatures(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		Private Sub Fill_AllowedSoftFeatures(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetTypeGroupAllowedSoftFeature
			Select Case displayKey
				Case InsertUpdateList : Fill_AllowedSoftFeatures_InsertUpdate(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' GUID is read-only and hidden, and all other soft-feature fields are editable and
		''' visible. No column other than GUID is hidden here.
		''' </summary>
		Private Sub Fill_AllowedSoftFeatures_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetTypeGroupAllowedSoftFeature
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 FillReadOnlyBooleanToEnum(field.PermName = "GUID"), schemaInfo.TableName, _
				 FillVisibleBooleanToEnum(field.PermName <> "GUID"))
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
#End Region

	End Class
	''' <summary>
	''' Display class whose source is Schema.SetTypeVirtualButtonFeature. The class name ends in
	''' Features, but the schema type name is singular.
	''' </summary>
	Public Class SetTypeVirtualButtonFeatures
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		Friend Const ClassName As String = "SetTypeVirtualButtonFeatures"

#End Region
#Region " Must Implement "
		''' <summary>
		''' Evaluates to "SetTypeVirtualButtonFeatures.InsertUpdate".
		''' </summary>
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return SetTypeVirtualButtonFeatures.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_SetTypeVirtualButtonFeatures(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		Private Sub Fill_SetTypeVirtualButtonFeatures(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.SetTypeVirtualButtonFeature
			Select Case displayKey
				Case InsertUpdateList : Fill_SetTypeVirtualButtonFeatures_InsertUpdate(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
		''' <summary>
		''' Applies the standard GUID rule to every field, in DBFields order, and then names the
		''' table.
		''' </summary>
		Private Sub Fill_SetTypeVirtualButtonFeatures_InsertUpdate(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			Dim schemaInfo As New Schema.SetTypeVirtualButtonFeature
			For Each field As Unique.Utilities.DBField In schemaInfo.DBFields
				Fill__SingleField(displaySchema.DisplayTable, displayKey, field, _
				 FillReadOnlyBooleanToEnum(field.PermName = "GUID"), schemaInfo.TableName, _
				 FillVisibleBooleanToEnum(field.PermName <> "GUID"))
			Next
			displaySchema.DisplayTable.TableName = schemaInfo.TableName
		End Sub
#End Region

	End Class
	Partial Public Class ExpansionModule
		Inherits Interfaces.DisplayClassBase
#Region " Class Variables or Attributes "
		''' <summary>
		''' This name prefixes the key below and is returned as both DisplayClassName and
		''' FriendlyName.
		''' </summary>
		Friend Const ClassName As String = "ExpansionModule"

#End Region
#Region " Must Implement "
		''' <summary>
		''' Evaluates to "ExpansionModule.InsertUpdate".
		''' </summary>
		Public Const InsertUpdateList As String = ClassName & ".InsertUpdate"
		Public ReadOnly Overrides Property Description() As String
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Overrides Property DisplayClassName() As String
			Get
				Return ExpansionModule.ClassName
			End Get
		End Property
		Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
			Fill_ExpansionModule(displaySchema, displayKey)
		End Sub
		Public ReadOnly Overrides Property FriendlyName() As String
			Get
				Return DisplayClassName
			End Get
		End Property
		''' <summary>
		''' Sets SourceSchema to a new Schema.ExpansionModule. It then passes the one accepted key
		''' to Fill_ExpansionModule_InsertUpdate and sends any other key to
		''' ThrowDisplayItemClassNotFoundException.
		''' </summary>
		Private Sub Fill_ExpansionModule(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
			displaySchema.SourceSchema = New Schema.ExpansionModule
			Select Case displayKey
				Case InsertUpdateList : Fill_ExpansionModule_InsertUpdate(displaySchema, displayKey)
				Case Else : ThrowDisplayItemClassNotFoundException(displayKey)
			End Select
		End Sub
#End Region

	End Class
#End Region

End Class
End Namespace
