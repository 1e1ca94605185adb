' Registers display classes for Cisco extension mobility logins, CTI phones, the directory, set
' devices, buttons, reports and TDM-to-VoIP conversion records as nested members of the partial
' Keys class. Each class exposes string display keys of the form "ClassName.Layout" and creates a
' new display-item object for a recognised key in GetDisplayItemClass. Each also builds the
' display schema for a key in FillDisplaySchema, and keys a class does not match in
' GetDisplayItemClass go to the base implementation. Most classes hand schema building straight to
' FillDisplaySchemaDefault. The two translation classes instead set a source schema by key, add
' one display column per database field of that schema, and throw for any other key.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData

Namespace Display

	Partial Public Class Keys

		''' <summary>
		''' Display class with a single list layout, keyed by profile; its class name, friendly name
		''' and key prefix all come from the same text.
		''' </summary>
		Public Class CiscoExtensionMobilityLoginInformationByProfile
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			''' <summary>
			''' The key constants below repeat this text as their prefix by hand, so changing it
			''' alone leaves the keys carrying the old prefix.
			''' </summary>
			Friend Const ClassName As String = "CiscoExtensionMobilityLoginInformationByProfile"

			''' <summary>
			''' Returns the Friend constant, so the public name and the constant can never differ.
			''' </summary>
			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			''' <summary>
			''' Full key for the list layout; GetDisplayItemClass compares an incoming key against
			''' this whole string, not just its prefix.
			''' </summary>
			Public Const List As String = "CiscoExtensionMobilityLoginInformationByProfile.List"
#End Region

			''' <summary>
			''' No key is checked here: every key, known or not, is passed unchanged to
			''' FillDisplaySchemaDefault together with the schema object to fill.
			''' </summary>
			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			''' <summary>
			''' Reuses DisplayClassName, so the user-facing name is the bare class text, with no
			''' spaces or wording added.
			''' </summary>
			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			''' <summary>
			''' Maps a display key to a display-item object; each call builds a fresh instance
			''' instead of handing back a shared one.
			''' </summary>
			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Select Case compares the whole key, so
				' "CiscoExtensionMobilityLoginInformationByProfile.List" matches, while the same
				' text followed by any further segment does not and falls through.
				Select Case displayKey
					Case Keys.CiscoExtensionMobilityLoginInformationByProfile.List
						Return New Keys.CiscoExtensionMobilityLoginInformationByProfile.DisplayList
				End Select

				' Any unmatched key, an empty string or Nothing included, is left to the base
				' class to resolve or reject.
				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			''' <summary>
			''' An empty string is returned rather than Nothing, so callers can use the value
			''' without a null check.
			''' </summary>
			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class


		''' <summary>
		''' Same layout set as the by-profile class, keyed by set instead; only the list key is
		''' known here.
		''' </summary>
		Public Class CiscoExtensionMobilityLoginInformationBySet
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "CiscoExtensionMobilityLoginInformationBySet"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			''' <summary>
			''' Matched as a whole string in GetDisplayItemClass below; the class name is repeated
			''' by hand as its prefix.
			''' </summary>
			Public Const List As String = "CiscoExtensionMobilityLoginInformationBySet.List"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			''' <summary>
			''' One key maps to DisplayList; all others, including keys of the by-profile class, go
			''' to the base implementation.
			''' </summary>
			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				Select Case displayKey
					Case Keys.CiscoExtensionMobilityLoginInformationBySet.List
						Return New Keys.CiscoExtensionMobilityLoginInformationBySet.DisplayList
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' CTI phone display class with both a list layout and an insert/update layout.
		''' </summary>
		Public Class CiscoCtiPhone
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "CiscoCtiPhone"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "CiscoCtiPhone.List"
			''' <summary>
			''' Second key of this class; it differs from List only in the last segment, and each
			''' maps to its own item type.
			''' </summary>
			Public Const InsertUpdate As String = "CiscoCtiPhone.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Two keys, two item types: "CiscoCtiPhone.List" yields DisplayList and
				' "CiscoCtiPhone.InsertUpdate" yields DisplayInsertUpdate; any other text falls
				' through.
				Select Case displayKey
					Case Keys.CiscoCtiPhone.List
						Return New Keys.CiscoCtiPhone.DisplayList
					Case Keys.CiscoCtiPhone.InsertUpdate
						Return New Keys.CiscoCtiPhone.DisplayInsertUpdate
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Directory display class. Besides List and InsertUpdate, it has list layouts for related
		''' sets, Cisco sets, Cisco classic, CALTETIX sets and the phone book.
		''' </summary>
		Public Class StandardDirectory
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardDirectory"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardDirectory.List"
			Public Const InsertUpdate As String = "StandardDirectory.InsertUpdate"

			''' <summary>
			''' These five keys extend "StandardDirectory.List" with a further segment; because
			''' matching uses the whole string, each is a separate layout with its own item type,
			''' not a variant picked up by the List case.
			''' </summary>
			Public Const ListRelatedSet As String = "StandardDirectory.List.RelatedSet"
			Public Const ListCiscoSet As String = "StandardDirectory.List.CiscoSet"
			Public Const ListCiscoClassic As String = "StandardDirectory.List.CiscoClassic"
			Public Const ListCaltetixSet As String = "StandardDirectory.List.CaltetixSet"
			Public Const ListPhoneBook As String = "StandardDirectory.List.PhoneBook"
#End Region

			''' <summary>
			''' All seven directory keys share the default fill; the key is passed on so
			''' FillDisplaySchemaDefault can tell the layouts apart.
			''' </summary>
			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Case order carries no weight because all seven keys are distinct strings:
				' "StandardDirectory.List.PhoneBook" does not equal "StandardDirectory.List",
				' skips that case and reaches DisplayListPhoneBook.
				Select Case displayKey
					Case Keys.StandardDirectory.List
						Return New Keys.StandardDirectory.DisplayList
					Case Keys.StandardDirectory.InsertUpdate
						Return New Keys.StandardDirectory.DisplayInsertUpdate
					Case Keys.StandardDirectory.ListRelatedSet
						Return New Keys.StandardDirectory.DisplayListRelatedSet
					Case Keys.StandardDirectory.ListCiscoSet
						Return New Keys.StandardDirectory.DisplayListCiscoSet
					Case Keys.StandardDirectory.ListCaltetixSet
						Return New Keys.StandardDirectory.DisplayListCaltetixSet
					Case Keys.StandardDirectory.ListCiscoClassic
						Return New Keys.StandardDirectory.DisplayListCiscoClassic
					Case Keys.StandardDirectory.ListPhoneBook
						Return New Keys.StandardDirectory.DisplayListPhoneBook
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Set device display class with list, insert/update and work-order selection layouts.
		''' </summary>
		Public Class StandardSetDevice
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardSetDevice"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardSetDevice.List"
			Public Const InsertUpdate As String = "StandardSetDevice.InsertUpdate"
			''' <summary>
			''' The constant is named SelectForWorkOrder but its text extends the InsertUpdate key;
			''' it is still compared as a separate whole string, so it yields
			''' DisplaySelectForWorkOrder and never DisplayInsertUpdate.
			''' </summary>
			Public Const SelectForWorkOrder As String = "StandardSetDevice.InsertUpdate.ForWorkOrder"

#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Three keys, three item types; a key must equal one of the constants exactly to
				' get a local item.
				Select Case displayKey
					Case Keys.StandardSetDevice.List
						Return New Keys.StandardSetDevice.DisplayList
					Case Keys.StandardSetDevice.InsertUpdate
						Return New Keys.StandardSetDevice.DisplayInsertUpdate
					Case Keys.StandardSetDevice.SelectForWorkOrder
						Return New Keys.StandardSetDevice.DisplaySelectForWorkOrder
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property

		End Class

		''' <summary>
		''' Button display class with list and insert/update layouts only.
		''' </summary>
		Public Class StandardButton
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardButton"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardButton.List"
			Public Const InsertUpdate As String = "StandardButton.InsertUpdate"

#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' "StandardButton.List" yields DisplayList and "StandardButton.InsertUpdate"
				' yields DisplayInsertUpdate; anything else is passed to MyBase.
				Select Case displayKey
					Case Keys.StandardButton.List
						Return New Keys.StandardButton.DisplayList
					Case Keys.StandardButton.InsertUpdate
						Return New Keys.StandardButton.DisplayInsertUpdate
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Directory assignment list display class; only a list layout is defined.
		''' </summary>
		Public Class StandardDirectoryAssignmentList
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardDirectoryAssignmentList"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardDirectoryAssignmentList.List"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' The single known key yields DisplayList; there is no insert/update key for this
				' class.
				Select Case displayKey
					Case Keys.StandardDirectoryAssignmentList.List
						Return New Keys.StandardDirectoryAssignmentList.DisplayList
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Report display class with list and insert/update layouts.
		''' </summary>
		Public Class StandardReport
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardReport"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardReport.List"
			Public Const InsertUpdate As String = "StandardReport.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Both declared keys are matched here; the blank line before End Select has no
				' effect on the match.
				Select Case displayKey
					Case Keys.StandardReport.List
						Return New Keys.StandardReport.DisplayList
					Case Keys.StandardReport.InsertUpdate
						Return New Keys.StandardReport.DisplayInsertUpdate

				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Report type display class, built the same way as the report class with list and
		''' insert/update layouts.
		''' </summary>
		Public Class StandardReportType
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardReportType"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardReportType.List"
			Public Const InsertUpdate As String = "StandardReportType.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' "StandardReportType.List" yields DisplayList and
				' "StandardReportType.InsertUpdate" yields DisplayInsertUpdate; other keys reach
				' the base class.
				Select Case displayKey
					Case Keys.StandardReportType.List
						Return New Keys.StandardReportType.DisplayList
					Case Keys.StandardReportType.InsertUpdate
						Return New Keys.StandardReportType.DisplayInsertUpdate

				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Report schedule display class with list and insert/update keys declared.
		''' </summary>
		Public Class StandardReportSchedule
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardReportSchedule"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardReportSchedule.List"
			''' <summary>
			''' Declared as a key, but GetDisplayItemClass below matches only List, so this key is
			''' resolved by the base implementation.
			''' </summary>
			Public Const InsertUpdate As String = "StandardReportSchedule.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Only the List key maps to a local item; every other key, this class's
				' InsertUpdate included, is resolved by MyBase.
				Select Case displayKey
					Case Keys.StandardReportSchedule.List
						Return New Keys.StandardReportSchedule.DisplayList
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Report e-mail display class; two keys are declared, one is matched locally.
		''' </summary>
		Public Class StandardReportEmail
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardReportEmail"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardReportEmail.List"
			Public Const InsertUpdate As String = "StandardReportEmail.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Only "StandardReportEmail.List" yields a local item; the InsertUpdate key and
				' every other key go to the base class.
				Select Case displayKey
					Case Keys.StandardReportEmail.List
						Return New Keys.StandardReportEmail.DisplayList
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Report process display class; two keys are declared, one is matched locally.
		''' </summary>
		Public Class StandardReportProcess
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "StandardReportProcess"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "StandardReportProcess.List"
			Public Const InsertUpdate As String = "StandardReportProcess.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Only "StandardReportProcess.List" yields a local item; the InsertUpdate key and
				' every other key go to the base class.
				Select Case displayKey
					Case Keys.StandardReportProcess.List
						Return New Keys.StandardReportProcess.DisplayList
				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class


		''' <summary>
		''' Display class for project-to-switch records of the TDM-to-VoIP conversion, with list and
		''' insert/update layouts.
		''' </summary>
		Public Class TdmToVoipProjectToSwitch
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "TdmToVoipProjectToSwitch"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "TdmToVoipProjectToSwitch.List"
			Public Const InsertUpdate As String = "TdmToVoipProjectToSwitch.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				' Both declared keys map to their own item types; the schema for either is built
				' by the default fill above.
				Select Case displayKey
					Case Keys.TdmToVoipProjectToSwitch.List
						Return New Keys.TdmToVoipProjectToSwitch.DisplayList
					Case Keys.TdmToVoipProjectToSwitch.InsertUpdate
						Return New Keys.TdmToVoipProjectToSwitch.DisplayInsertUpdate

				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Display class for project items of the TDM-to-VoIP conversion, with list and
		''' insert/update layouts.
		''' </summary>
		Public Class TdmToVoipProjectItems
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "TdmToVoipProjectItems"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "TdmToVoipProjectItems.List"
			Public Const InsertUpdate As String = "TdmToVoipProjectItems.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				Select Case displayKey
					Case Keys.TdmToVoipProjectItems.List
						Return New Keys.TdmToVoipProjectItems.DisplayList
					Case Keys.TdmToVoipProjectItems.InsertUpdate
						Return New Keys.TdmToVoipProjectItems.DisplayInsertUpdate

				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Display class for conversion log sessions, with list and insert/update layouts.
		''' </summary>
		Public Class TdmToVoipProjectConversionLogSession
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "TdmToVoipProjectConversionLogSession"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "TdmToVoipProjectConversionLogSession.List"
			Public Const InsertUpdate As String = "TdmToVoipProjectConversionLogSession.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				Select Case displayKey
					Case Keys.TdmToVoipProjectConversionLogSession.List
						Return New Keys.TdmToVoipProjectConversionLogSession.DisplayList
					Case Keys.TdmToVoipProjectConversionLogSession.InsertUpdate
						Return New Keys.TdmToVoipProjectConversionLogSession.DisplayInsertUpdate

				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Display class for conversion log items, with list and insert/update layouts.
		''' </summary>
		Public Class TdmToVoipProjectConversionLogItems
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "TdmToVoipProjectConversionLogItems"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property

			Public Const List As String = "TdmToVoipProjectConversionLogItems.List"
			Public Const InsertUpdate As String = "TdmToVoipProjectConversionLogItems.InsertUpdate"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				FillDisplaySchemaDefault(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

				Select Case displayKey
					Case Keys.TdmToVoipProjectConversionLogItems.List
						Return New Keys.TdmToVoipProjectConversionLogItems.DisplayList
					Case Keys.TdmToVoipProjectConversionLogItems.InsertUpdate
						Return New Keys.TdmToVoipProjectConversionLogItems.DisplayInsertUpdate

				End Select

				Return MyBase.GetDisplayItemClass(displayKey)
			End Function

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Translation display class that builds its own schema from TDMToVoipTranslationMain
		''' fields instead of using the default fill.
		''' </summary>
		Public Class TdmToVoipTranslation
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "TdmToVoipTranslation"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property
			Public Const List As String = "TdmToVoipTranslation.List"
			Public Const InsertUpdate As String = "TdmToVoipTranslation.InsertUpdate"

			''' <summary>
			''' Bracketed because Select is a VB keyword; the fill method below has no branch for
			''' this key, so filling a schema with it reaches Case Else and throws.
			''' </summary>
			Public Const [Select] As String = "TdmToVoipTranslation.Select"
#End Region

			''' <summary>
			''' Unlike the classes above, FillDisplaySchemaDefault is not used; the key decides
			''' which of two layouts is built.
			''' </summary>
			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Me.Fill_TdmToVoipConversionAssociations(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			''' <summary>
			''' Each known key first sets SourceSchema to a new TDMToVoipTranslationMain and then
			''' adds the columns; an unknown key throws through
			''' ThrowDisplayItemClassNotFoundException instead of returning with an empty schema.
			''' </summary>
			Private Sub Fill_TdmToVoipConversionAssociations(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

				Select Case displayKey
					Case Keys.TdmToVoipTranslation.List
						displaySchema.SourceSchema = New TDMToVoipTranslationMain
						Me.Fill_TdmToVoipConversionAssociations_List(displaySchema, displayKey)

					Case Keys.TdmToVoipTranslation.InsertUpdate
						displaySchema.SourceSchema = New TDMToVoipTranslationMain
						Me.Fill_TdmToVoipConversionAssociations_InsertUpdate(displaySchema, displayKey)

					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select

			End Sub

			''' <summary>
			''' Builds the edit layout from a fresh TDMToVoipTranslationMain, a separate instance
			''' from the one just stored in SourceSchema; one column is added per entry in its
			''' DBFields.
			''' </summary>
			Private Sub Fill_TdmToVoipConversionAssociations_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim translationSchema As New TDMToVoipTranslationMain

				For Each field As Unique.Utilities.DBField In translationSchema.DBFields
					' Read-only and visibility both test PermName = "GUID". For fields GUID and
					' Name, GUID becomes read-only and hidden while Name stays editable and
					' visible.
					Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Keys.FillReadOnlyBooleanToEnum(field.PermName = "GUID"), translationSchema.TableName, Keys.FillVisibleBooleanToEnum(field.PermName <> "GUID"))
				Next

				' DisplayTable is named after the source table once all fields are added; the same
				' table name was also passed to each field call.
				displaySchema.DisplayTable.TableName = translationSchema.TableName
			End Sub

			''' <summary>
			''' Builds the list layout from the same TDMToVoipTranslationMain fields, differing from
			''' the edit layout only in the read-only setting.
			''' </summary>
			Private Sub Fill_TdmToVoipConversionAssociations_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim translationSchema As New TDMToVoipTranslationMain

				For Each field As Unique.Utilities.DBField In translationSchema.DBFields
					' Every field gets IsReadonly.ForExistingRecords whatever its name; only
					' visibility depends on the field, hiding the one whose PermName is "GUID".
					Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, translationSchema.TableName, Keys.FillVisibleBooleanToEnum(field.PermName <> "GUID"))
				Next

				displaySchema.DisplayTable.TableName = translationSchema.TableName

			End Sub


			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

		''' <summary>
		''' Translation items display class; same structure as the translation class but built from
		''' the TDMToVoipTranslationItems schema, with visibility chosen by field type.
		''' </summary>
		Public Class TdmToVoipTranslationItems
			Inherits Interfaces.DisplayClassBase

#Region "Standard Definitions"
			Friend Const ClassName As String = "TdmToVoipTranslationItems"

			Public Overrides ReadOnly Property DisplayClassName() As String
				Get
					Return ClassName
				End Get
			End Property
			Public Const List As String = "TdmToVoipTranslationItems.List"
			Public Const InsertUpdate As String = "TdmToVoipTranslationItems.InsertUpdate"

			Public Const [Select] As String = "TdmToVoipTranslationItems.Select"
#End Region

			Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Me.Fill_TdmToVoipConversionAssociations(displaySchema, displayKey)
			End Sub

			Public Overrides ReadOnly Property FriendlyName() As String
				Get
					Return Me.DisplayClassName
				End Get
			End Property

			''' <summary>
			''' Dispatches on the key exactly as the translation class does; Select and any other
			''' key reach Case Else and throw.
			''' </summary>
			Private Sub Fill_TdmToVoipConversionAssociations(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

				Select Case displayKey
					Case Keys.TdmToVoipTranslationItems.List
						' Qualified with Schema because VB names are case-insensitive:
						' unqualified, TDMToVoipTranslationItems would bind to this enclosing
						' display class Keys.TdmToVoipTranslationItems rather than to the schema
						' type.
						displaySchema.SourceSchema = New Schema.TDMToVoipTranslationItems
						Me.Fill_TdmToVoipConversionAssociations_List(displaySchema, displayKey)

					Case Keys.TdmToVoipTranslationItems.InsertUpdate
						displaySchema.SourceSchema = New Schema.TDMToVoipTranslationItems
						Me.Fill_TdmToVoipConversionAssociations_InsertUpdate(displaySchema, displayKey)

					Case Else
						ThrowDisplayItemClassNotFoundException(displayKey)
				End Select

			End Sub

			''' <summary>
			''' Builds the edit layout from a fresh items schema, separate from the SourceSchema
			''' instance, one column per field.
			''' </summary>
			Private Sub Fill_TdmToVoipConversionAssociations_InsertUpdate(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim itemsSchema As New Schema.TDMToVoipTranslationItems

				For Each field As Unique.Utilities.DBField In itemsSchema.DBFields
					' Visibility here tests the field's type, not its name: every Guid-typed field
					' is hidden, while only the field whose PermName is "GUID" is read-only. A
					' Guid column with another name is therefore hidden yet editable.
					Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Keys.FillReadOnlyBooleanToEnum(field.PermName = "GUID"), itemsSchema.TableName, Keys.FillVisibleBooleanToEnum(field.DataType IsNot GetType(Guid)))
				Next

				displaySchema.DisplayTable.TableName = itemsSchema.TableName
			End Sub

			''' <summary>
			''' Builds the list layout from the same items fields; read-only handling differs from
			''' the translation list.
			''' </summary>
			Private Sub Fill_TdmToVoipConversionAssociations_List(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
				Dim itemsSchema As New Schema.TDMToVoipTranslationItems

				For Each field As Unique.Utilities.DBField In itemsSchema.DBFields
					' Every field is marked Editable, unlike the ForExistingRecords setting in the
					' translation list; Guid-typed fields are still hidden.
					Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, field, Schema.BaseDisplayCustomization.IsReadonly.Editable, itemsSchema.TableName, Keys.FillVisibleBooleanToEnum(field.DataType IsNot GetType(Guid)))
				Next

				' The display table takes the items schema's table name after the loop, matching
				' the name passed to each field.
				displaySchema.DisplayTable.TableName = itemsSchema.TableName

			End Sub

			Public Overrides ReadOnly Property Description As String
				Get
					Return String.Empty
				End Get
			End Property
		End Class

	End Class
End Namespace
