' Maps display-key strings to display-item objects for the vendor media import and vendor invoice
' screens, with one nested class per data area inside the partial Keys class. Each nested class
' inherits DisplayClassBase and declares its keys as Public string constants made of its
' ClassName, a dot and a suffix such as List or InsertUpdate. A caller passes one of those keys to
' GetDisplayItemClass, which builds a new matching nested display item or hands any other key to
' the base class. Schema requests go unchanged to FillDisplaySchemaDefault, and the reported names
' all come from ClassName.
Option Explicit On
Option Strict Off

Imports System.Drawing
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.Meta
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Remedy
Imports Unique.CAIRS.Common.Constants


Namespace Display
	Partial Public Class Keys
#Region "Vendor Media Import Template Row Filter Alternate Mapping"
	Partial Public Class VendorMediaImportTemplateRowFilterAlternateMapping
		Inherits DisplayClassBase


		''' <summary>
		''' Reuses DisplayClassName instead of holding its own text, so the friendly name and the
		''' display class name cannot differ for this class.
		''' </summary>
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				' Reads through the overridable DisplayClassName property, so the result follows
				' whatever value that property returns for this type.
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Turns a key into a display item by exact string equality against the List and
		''' InsertUpdate constants; there is no prefix or partial matching.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			' The Case labels are this class's own constants, so the keys callers use and the keys
			' tested here come from the same declarations and stay in step when a literal is
			' edited.
			Select Case displayKey
				Case VendorMediaImportTemplateRowFilterAlternateMapping.List
					' A new DisplayList is built on every matching call and nothing is cached, so
					' two requests for the List key get two distinct objects.
					Return New VendorMediaImportTemplateRowFilterAlternateMapping.DisplayList
				Case VendorMediaImportTemplateRowFilterAlternateMapping.InsertUpdate
					' The insert/update key produces its own nested item type, separate from the
					' list item, so the two screens for this data area are built by different
					' classes.
					Return New VendorMediaImportTemplateRowFilterAlternateMapping.DisplayInsertUpdate
				Case Else
					' Keys of other nested classes, misspelt keys and keys with another suffix all
					' end up here; the outcome for them is decided by DisplayClassBase, not by
					' this class.
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Media Import Template Call Types"
	Partial Public Class VendorMediaImportTemplateCallTypes
		Inherits DisplayClassBase

		''' <summary>
		''' Friend keeps the bare class name inside this assembly, while the full keys below are
		''' Public; the key literals repeat this text in full instead of being built from it, so a
		''' rename must touch every line.
		''' </summary>
		Friend Const ClassName As String = "VendorMediaImportTemplateCallTypes"
		''' <summary>
		''' Example: "VendorMediaImportTemplateCallTypes" plus ".List" gives this value, which is
		''' the string a caller must pass to GetDisplayItemClass to get a DisplayList back.
		''' </summary>
		Public Const List As String = "VendorMediaImportTemplateCallTypes.List"
		''' <summary>
		''' Shares the ClassName prefix with List but ends in a different suffix, so the two keys
		''' never compare equal and select different display items.
		''' </summary>
		Public Const InsertUpdate As String = "VendorMediaImportTemplateCallTypes.InsertUpdate"

		''' <summary>
		''' Returns an empty string rather than Nothing, so callers can concatenate or measure the
		''' description without a null check.
		''' </summary>
		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' Returns the Friend constant, which makes it the single source for FriendlyName as well;
		''' both report "VendorMediaImportTemplateCallTypes".
		''' </summary>
		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		''' <summary>
		''' Adds nothing of its own: the caller's schema object and key go straight to the base
		''' default, so the layout for each key is whatever that default builds.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		''' <summary>
		''' Same value as DisplayClassName, so user-facing text for this class is the bare class
		''' name with no spaces.
		''' </summary>
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Trace: "VendorMediaImportTemplateCallTypes.List" matches the first Case and returns a
		''' new DisplayList; "VendorMediaImportTemplateCallTypes.InsertUpdate" matches the second;
		''' "VendorMediaImportProject.List" matches neither and goes to MyBase.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorMediaImportTemplateCallTypes.List
					Return New VendorMediaImportTemplateCallTypes.DisplayList
				Case VendorMediaImportTemplateCallTypes.InsertUpdate
					Return New VendorMediaImportTemplateCallTypes.DisplayInsertUpdate
				Case Else
					' Delegating instead of returning Nothing leaves the base class to decide what
					' an unknown key produces.
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Media Import Project"
	Partial Public Class VendorMediaImportProject
		Inherits DisplayClassBase

		''' <summary>
		''' Qualifying keys with the class name keeps equal suffixes apart across classes:
		''' "VendorMediaImportProject.List" and "VendorMediaImportProjectGroup.List" both end in
		''' ".List" but are different keys.
		''' </summary>
		Friend Const ClassName As String = "VendorMediaImportProject"
		Public Const List As String = "VendorMediaImportProject.List"
		''' <summary>
		''' Value "VendorMediaImportProject.InsertUpdate"; GetDisplayItemClass below answers it with
		''' a new DisplayInsertUpdate.
		''' </summary>
		Public Const InsertUpdate As String = "VendorMediaImportProject.InsertUpdate"

		''' <summary>
		''' Empty, as in the other classes in this file, so none of these display classes supplies
		''' descriptive text of its own.
		''' </summary>
		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		''' <summary>
		''' Passes the key through untouched, so a List key and an InsertUpdate key both get the
		''' base default schema for that key.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Same two-way dispatch as the other classes with both keys; an item is constructed only
		''' when the key equals one of this class's two constants.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorMediaImportProject.List
					Return New VendorMediaImportProject.DisplayList
				Case VendorMediaImportProject.InsertUpdate
					Return New VendorMediaImportProject.DisplayInsertUpdate
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Media Import Project Group"
	Partial Public Class VendorMediaImportProjectGroup
		Inherits DisplayClassBase

		''' <summary>
		''' "VendorMediaImportProjectGroup" is itself the start of
		''' "VendorMediaImportProjectGroupList", but because keys end in a dot and suffix,
		''' "VendorMediaImportProjectGroup.List" and "VendorMediaImportProjectGroupList.List" remain
		''' distinct strings.
		''' </summary>
		Friend Const ClassName As String = "VendorMediaImportProjectGroup"
		Public Const List As String = "VendorMediaImportProjectGroup.List"
		Public Const InsertUpdate As String = "VendorMediaImportProjectGroup.InsertUpdate"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' Reported name is "VendorMediaImportProjectGroup"; FriendlyName below returns the same
		''' text.
		''' </summary>
		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Passing "VendorMediaImportProjectGroupList.List" here matches no Case, because equality
		''' is tested on the whole string, so it reaches the base fallback instead of this class's
		''' DisplayList.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorMediaImportProjectGroup.List
					' The nested type is qualified with its outer class, so this DisplayList is
					' the one belonging to VendorMediaImportProjectGroup and not a same-named type
					' in a sibling class.
					Return New VendorMediaImportProjectGroup.DisplayList
				Case VendorMediaImportProjectGroup.InsertUpdate
					Return New VendorMediaImportProjectGroup.DisplayInsertUpdate
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Media Import Project Group List"
	Partial Public Class VendorMediaImportProjectGroupList
		Inherits DisplayClassBase

		''' <summary>
		''' Own class name, own key prefix; keys for the group list are answered only by this
		''' class's GetDisplayItemClass.
		''' </summary>
		Friend Const ClassName As String = "VendorMediaImportProjectGroupList"
		Public Const List As String = "VendorMediaImportProjectGroupList.List"
		Public Const InsertUpdate As String = "VendorMediaImportProjectGroupList.InsertUpdate"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		''' <summary>
		''' Delegation only; any schema difference between the group and the group list comes from
		''' the key passed to the base default, not from code here.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' List yields a new DisplayList and InsertUpdate a new DisplayInsertUpdate of this nested
		''' class; anything else is the base class's concern.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorMediaImportProjectGroupList.List
					Return New VendorMediaImportProjectGroupList.DisplayList
				Case VendorMediaImportProjectGroupList.InsertUpdate
					Return New VendorMediaImportProjectGroupList.DisplayInsertUpdate
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Media Import Project File"
	Partial Public Class VendorMediaImportProjectFile
		Inherits DisplayClassBase

		''' <summary>
		''' Key prefix "VendorMediaImportProjectFile"; the List key is therefore
		''' "VendorMediaImportProjectFile.List".
		''' </summary>
		Friend Const ClassName As String = "VendorMediaImportProjectFile"
		Public Const List As String = "VendorMediaImportProjectFile.List"
		Public Const InsertUpdate As String = "VendorMediaImportProjectFile.InsertUpdate"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		''' <summary>
		''' The schema object is filled in place by the default routine; this override neither
		''' returns nor replaces it.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' One new item per matching call; callers that need the same item twice should keep the
		''' returned reference.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorMediaImportProjectFile.List
					Return New VendorMediaImportProjectFile.DisplayList
				Case VendorMediaImportProjectFile.InsertUpdate
					Return New VendorMediaImportProjectFile.DisplayInsertUpdate
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Media Import Project File Raw Data Row"
	Partial Public Class VendorMediaImportProjectFileRawDataRow
		Inherits DisplayClassBase

		''' <summary>
		''' Prefix for the raw-data-row keys; the List key value is
		''' "VendorMediaImportProjectFileRawDataRow.List".
		''' </summary>
		Friend Const ClassName As String = "VendorMediaImportProjectFileRawDataRow"
		Public Const List As String = "VendorMediaImportProjectFileRawDataRow.List"
		Public Const InsertUpdate As String = "VendorMediaImportProjectFileRawDataRow.InsertUpdate"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Dispatch mirrors the project file class, but only keys starting with this class's own
		''' prefix can match, so raw-row and file screens never swap items.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorMediaImportProjectFileRawDataRow.List
					Return New VendorMediaImportProjectFileRawDataRow.DisplayList
				Case VendorMediaImportProjectFileRawDataRow.InsertUpdate
					Return New VendorMediaImportProjectFileRawDataRow.DisplayInsertUpdate
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Media Import Equipment Service Detail Single"
	Partial Public Class VendorMediaImportEquipmentServiceDetailSingle
		Inherits DisplayClassBase

		''' <summary>
		''' Only a List key is declared here, so this display class offers a single list item and no
		''' insert/update key of its own.
		''' </summary>
		Friend Const ClassName As String = "VendorMediaImportEquipmentServiceDetailSingle"
		Public Const List As String = "VendorMediaImportEquipmentServiceDetailSingle.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' A single Case: the List key returns a new DisplayList and every other key, including one
		''' ending in ".InsertUpdate", goes to the base implementation.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorMediaImportEquipmentServiceDetailSingle.List
					Return New VendorMediaImportEquipmentServiceDetailSingle.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice"
	Partial Public Class VendorInvoice
		Inherits DisplayClassBase

		''' <summary>
		''' Prefix "VendorInvoice"; keys of the vendor invoice sub-areas below use longer prefixes
		''' such as "VendorInvoiceImportFile" and so never equal these.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoice"
		Public Const List As String = "VendorInvoice.List"
		Public Const InsertUpdate As String = "VendorInvoice.InsertUpdate"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Trace: "VendorInvoice.InsertUpdate" returns a new DisplayInsertUpdate;
		''' "VendorInvoiceCallDetail.List" does not equal "VendorInvoice.List" and falls to MyBase.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoice.List
					Return New VendorInvoice.DisplayList
				Case VendorInvoice.InsertUpdate
					Return New VendorInvoice.DisplayInsertUpdate
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice Imported Call Totals"
	Partial Public Class VendorInvoiceImportedCallTotals
		Inherits DisplayClassBase

		''' <summary>
		''' List-only area; "VendorInvoiceImportedCallTotals.List" is the one key this class
		''' resolves itself.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceImportedCallTotals"
		Public Const List As String = "VendorInvoiceImportedCallTotals.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		''' <summary>
		''' Like every FillDisplaySchema in this file, this forwards both arguments unchanged to
		''' FillDisplaySchemaDefault.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Resolves only its List key; other keys go to DisplayClassBase.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceImportedCallTotals.List
					Return New VendorInvoiceImportedCallTotals.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Imported Vendor Call Totals"
	Partial Public Class VendorImportedVendorCallTotals
		Inherits DisplayClassBase

		''' <summary>
		''' Prefix is "VendorImportedVendorCallTotals", without "Invoice", so its List key is
		''' "VendorImportedVendorCallTotals.List" and must be spelt that way by callers.
		''' </summary>
		Friend Const ClassName As String = "VendorImportedVendorCallTotals"
		Public Const List As String = "VendorImportedVendorCallTotals.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Single-key lookup like the other totals classes; the returned DisplayList is the one
		''' nested in VendorImportedVendorCallTotals.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorImportedVendorCallTotals.List
					Return New VendorImportedVendorCallTotals.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice Imported Call Charge Totals"
	Partial Public Class VendorInvoiceImportedCallChargeTotals
		Inherits DisplayClassBase

		''' <summary>
		''' Charge totals keyed separately from call totals:
		''' "VendorInvoiceImportedCallChargeTotals.List" differs from
		''' "VendorInvoiceImportedCallTotals.List" by the word Charge.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceImportedCallChargeTotals"
		Public Const List As String = "VendorInvoiceImportedCallChargeTotals.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceImportedCallChargeTotals.List
					Return New VendorInvoiceImportedCallChargeTotals.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice Import File"
	Partial Public Class VendorInvoiceImportFile
		Inherits DisplayClassBase

		''' <summary>
		''' Import-file keys; "VendorInvoiceImportFile.List" is answered here, while the
		''' associated-filter and raw-row keys below start with this prefix and are answered by
		''' their own classes.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceImportFile"
		Public Const List As String = "VendorInvoiceImportFile.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' A key such as "VendorInvoiceImportFileAssociatedFilters.List" is not equal to this
		''' class's List key, so it misses the Case and reaches the base fallback.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceImportFile.List
					Return New VendorInvoiceImportFile.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice Import File Associated Filters"
	Partial Public Class VendorInvoiceImportFileAssociatedFilters
		Inherits DisplayClassBase

		''' <summary>
		''' ClassName doubles as the key prefix and the reported name
		''' "VendorInvoiceImportFileAssociatedFilters".
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceImportFileAssociatedFilters"
		Public Const List As String = "VendorInvoiceImportFileAssociatedFilters.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceImportFileAssociatedFilters.List
					Return New VendorInvoiceImportFileAssociatedFilters.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice Imported Charge Totals"
	Partial Public Class VendorInvoiceImportedChargeTotals
		Inherits DisplayClassBase

		''' <summary>
		''' "VendorInvoiceImportedChargeTotals" differs from "VendorInvoiceImportedCallChargeTotals"
		''' only by the word Call; each class resolves its own List key and no other.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceImportedChargeTotals"
		Public Const List As String = "VendorInvoiceImportedChargeTotals.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceImportedChargeTotals.List
					Return New VendorInvoiceImportedChargeTotals.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice Import File Raw Data Row"
	Partial Public Class VendorInvoiceImportFileRawDataRow
		Inherits DisplayClassBase

		''' <summary>
		''' Raw-data-row keys for invoice import files, parallel to the media import raw-row class
		''' but with a different prefix, so the two never resolve each other's keys.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceImportFileRawDataRow"
		Public Const List As String = "VendorInvoiceImportFileRawDataRow.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceImportFileRawDataRow.List
					Return New VendorInvoiceImportFileRawDataRow.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice Call Detail Single"
	Partial Public Class VendorInvoiceCallDetailSingle
		Inherits DisplayClassBase

		''' <summary>
		''' Single-record variant of call detail; its List key "VendorInvoiceCallDetailSingle.List"
		''' does not equal "VendorInvoiceCallDetail.List".
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceCallDetailSingle"
		Public Const List As String = "VendorInvoiceCallDetailSingle.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceCallDetailSingle.List
					Return New VendorInvoiceCallDetailSingle.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "Vendor Invoice Call Detail"
	Partial Public Class VendorInvoiceCallDetail
		Inherits DisplayClassBase

		''' <summary>
		''' Call detail list area; the key "VendorInvoiceCallDetail.List" resolves only in this
		''' class's GetDisplayItemClass.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceCallDetail"
		Public Const List As String = "VendorInvoiceCallDetail.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceCallDetail.List
					Return New VendorInvoiceCallDetail.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "VendorInvoiceEquipmentServiceDetailSingle"
	Partial Public Class VendorInvoiceEquipmentServiceDetailSingle
		Inherits DisplayClassBase

		''' <summary>
		''' Equipment/service single-record keys; compare
		''' "VendorMediaImportEquipmentServiceDetailSingle", which is a separate class with a
		''' separate prefix.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceEquipmentServiceDetailSingle"
		Public Const List As String = "VendorInvoiceEquipmentServiceDetailSingle.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceEquipmentServiceDetailSingle.List
					Return New VendorInvoiceEquipmentServiceDetailSingle.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "VendorInvoiceEquipmentServiceDetail"
	Partial Public Class VendorInvoiceEquipmentServiceDetail
		Inherits DisplayClassBase

		''' <summary>
		''' Multi-record equipment/service detail, keyed as
		''' "VendorInvoiceEquipmentServiceDetail.List".
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceEquipmentServiceDetail"
		Public Const List As String = "VendorInvoiceEquipmentServiceDetail.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceEquipmentServiceDetail.List
					Return New VendorInvoiceEquipmentServiceDetail.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "VendorInvoiceFileDetail"
	Partial Public Class VendorInvoiceFileDetail
		Inherits DisplayClassBase

		''' <summary>
		''' File detail area keyed as "VendorInvoiceFileDetail.List"; like the others it reports its
		''' ClassName as both names.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceFileDetail"
		Public Const List As String = "VendorInvoiceFileDetail.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceFileDetail.List
					Return New VendorInvoiceFileDetail.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "VendorInvoiceDiscrepancyTransferHistory"
	Partial Public Class VendorInvoiceDiscrepancyTransferHistory
		Inherits DisplayClassBase

		''' <summary>
		''' Transfer history area; its only key is "VendorInvoiceDiscrepancyTransferHistory.List".
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceDiscrepancyTransferHistory"
		Public Const List As String = "VendorInvoiceDiscrepancyTransferHistory.List"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceDiscrepancyTransferHistory.List
					Return New VendorInvoiceDiscrepancyTransferHistory.DisplayList
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "VendorInvoiceCallChargeDetailAll"
	Partial Public Class VendorInvoiceCallChargeDetailAll
		Inherits DisplayClassBase

		Friend Const ClassName As String = "VendorInvoiceCallChargeDetailAll"
		Public Const List As String = "VendorInvoiceCallChargeDetailAll.List"
		''' <summary>
		''' Built by appending ".Single" to the List key text; because Select Case tests equality,
		''' "VendorInvoiceCallChargeDetailAll.List" and
		''' "VendorInvoiceCallChargeDetailAll.List.Single" select different items.
		''' </summary>
		Public Const ListSingle As String = "VendorInvoiceCallChargeDetailAll.List.Single"
		Public Const InsertUpdate As String = "VendorInvoiceCallChargeDetailAll.InsertUpdate"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Two list shapes for one data area: the List key gives a new DisplayList and the
		''' ListSingle key a new DisplayListSingle.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceCallChargeDetailAll.List
					Return New VendorInvoiceCallChargeDetailAll.DisplayList
				Case VendorInvoiceCallChargeDetailAll.ListSingle
					' DisplayListSingle is a separate nested type from DisplayList, so the single
					' and multi lists can differ in behaviour while sharing this class's schema
					' defaults.
					Return New VendorInvoiceCallChargeDetailAll.DisplayListSingle
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "VendorInvoiceCallChargeDetailBilled"
	Partial Public Class VendorInvoiceCallChargeDetailBilled
		Inherits DisplayClassBase

		''' <summary>
		''' Same key layout as the All class with a "VendorInvoiceCallChargeDetailBilled" prefix, so
		''' billed and all-charge keys never collide.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceCallChargeDetailBilled"
		Public Const List As String = "VendorInvoiceCallChargeDetailBilled.List"
		Public Const ListSingle As String = "VendorInvoiceCallChargeDetailBilled.List.Single"
		Public Const InsertUpdate As String = "VendorInvoiceCallChargeDetailBilled.InsertUpdate"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

		''' <summary>
		''' Trace: "VendorInvoiceCallChargeDetailBilled.List.Single" skips the first Case, matches
		''' ListSingle and returns a new DisplayListSingle.
		''' </summary>
		Public Overrides Function GetDisplayItemClass(displayKey As String) As DisplayItemBase
			Select Case displayKey
				Case VendorInvoiceCallChargeDetailBilled.List
					Return New VendorInvoiceCallChargeDetailBilled.DisplayList
				Case VendorInvoiceCallChargeDetailBilled.ListSingle
					Return New VendorInvoiceCallChargeDetailBilled.DisplayListSingle
				Case Else
					Return MyBase.GetDisplayItemClass(displayKey)
			End Select
		End Function

	End Class

#End Region

#Region "VendorInvoiceCallChargeDetailUnbilled"
	Partial Public Class VendorInvoiceCallChargeDetailUnbilled
		Inherits DisplayClassBase

		''' <summary>
		''' Unbilled counterpart of the billed and all-charge classes, with the same three key
		''' suffixes under its own prefix.
		''' </summary>
		Friend Const ClassName As String = "VendorInvoiceCallChargeDetailUnbilled"
		Public Const List As String = "VendorInvoiceCallChargeDetailUnbilled.List"
		''' <summary>
		''' Value "VendorInvoiceCallChargeDetailUnbilled.List.Single"; it differs from the List key
		''' only by the trailing ".Single".
		''' </summary>
		Public Const ListSingle As String = "VendorInvoiceCallChargeDetailUnbilled.List.Single"
		Public Const InsertUpdate As String = "VendorInvoiceCallChargeDetailUnbilled.InsertUpdate"

		Public Overrides ReadOnly Property Description As String
			Get
				Return String.Empty
			End Get
		End Property

		Public Overrides ReadOnly Property DisplayClassName As String
			Get
				Return ClassName
			End Get
		End Property

		''' <summary>
		''' Forwards to the base default like every other class here, so unbilled charge screens use
		''' the default schema for whichever key is passed.
		''' </summary>
		Public Overrides Sub FillDisplaySchema(displaySchema As DisplaySchemaData, displayKey As String)
			Me.FillDisplaySchemaDefault(displaySchema, displayKey)
		End Sub
		''' <summary>
		''' Reports "VendorInvoiceCallChargeDetailUnbilled", the same text as DisplayClassName.
		''' </summary>
		Public Overrides ReadOnly Property FriendlyName As String
			Get
				Return Me.DisplayClassName
			End Get
		End Property

	End Class

#End Region

#Region "End Partial Class"
	End Class
#End Region

End Namespace
