Imports Unique.Utilities

Namespace Schema

Partial Public Class View
Partial Public Class SwitchSyncKeyFeatureList
	Implements IClsDatabaseView
	Implements IClsDataDefinition

	''' <summary>
	''' Each member's name, turned into text with ToString, is the column alias in the view and the
	''' key that ViewFieldItem looks up. Renaming a member therefore renames the view column and
	''' breaks callers that use the old name.
	''' </summary>
	Public Enum Fields
		''' <summary>
		''' Generated based on FeatureKeyMapFeatIndex.GUID
		''' </summary>
		''' <remarks></remarks>
		GUID
		''' <summary>
		''' Generated based on FeatureKeyMap.RelatedSwitchGUID
		''' </summary>
		''' <remarks></remarks>
		SwitchGUID
		''' <summary>
		''' Generated based on FeatureKeyMap.Feature_Key_Map
		''' </summary>
		''' <remarks></remarks>
		FKMName
		''' <summary>
		''' Generated based on FeatureKeyMapFeatIndex.Button_Number
		''' </summary>
		''' <remarks></remarks>
		ButtonNumber
		''' <summary>
		''' Generated based on SwitchFeature.Feature_Name
		''' </summary>
		''' <remarks></remarks>
		Feature_Name
		''' <summary>
		''' Generated based on SwitchFeatureCode.Manufacturer_Feature_Name
		''' </summary>
		''' <remarks></remarks>
		Manufacturer_Feature_Name
		''' <summary>
		''' Generated based on FeatureKeyMapFeatIndex.Activator
		''' </summary>
		''' <remarks></remarks>
		Activator
		''' <summary>
		''' Generated based on FeatureKeyMapFeatIndex.Indicator
		''' </summary>
		''' <remarks></remarks>
		Indicator
		''' <summary>
		''' Generated based on FeatureKeyMapFeatIndex.Group_Number
		''' </summary>
		''' <remarks></remarks>
		GroupNumber
		''' <summary>
		''' Generated based on FeatureKeyMapFeatIndex.Button_Type
		''' </summary>
		''' <remarks></remarks>
		Button_Type
		FKMGUID
		FkmType
		FkmNote
		BlfExtensionGuid
		BlfExtensionNumber
		BlfExtensionFeature
		BlfExtensionText
		BlfExtensionCallAppNum
		FeatureSpecificGUID
		FeatureCode
		FeatureCodeString
		FeatureCat
		FeatureName
		FeatureText
		AltFeatureName
		AltFeatureText
		Continuity
		FeatureActivation
		FeatureChangeType
		FeatureGUID
		FeatureKeyMapFeatIndexGUID
		FeatureParameterPrefix
		Hierarchy
		Insync
		IsFreeOfCharge
		KeyDescription
		KeyFeatureName
		KeyPressed
		LEDType
		ManufacturerFeatureNumber
		ManufacturerItemDescr
		Mapped
		OutOfSync
		ServiceActive
		ShelfDescription
		SlotNumber
		SwitchFeatureDTID
		SwitchFeatureTypeID
		fkmFeatureGUID
		' Columns the client's switch sync import (001 Frm_SwitchSyncImport, Frm_SwitchSyncImport_NeedData) names; nullable, added under the session-8 ruling.
		DN_Type
		FKC
		Key_Value
		Port_Number
		Relay_Rack
		Switch_Relay_Rack
	End Enum

	''' <summary>
	''' Generates a list of fields and their properties for the view
	''' </summary>
	''' <returns>Collection of fields</returns>
	''' <remarks></remarks>
	Private Function GetFields() As DBFieldCollection
		' These table objects are used only to read table names and column names for the field
		' list.
		Dim fkme As FeatureKeyMap = New FeatureKeyMap
		Dim fkmfi As FeatureKeyMapFeatIndex = New FeatureKeyMapFeatIndex
		Dim sf As SwitchFeature = New SwitchFeature
		Dim sfc As SwitchFeatureCode = New SwitchFeatureCode

		' Button_Type is added right after ButtonNumber, not in its enum position. Lookups go by
		' name, so the enum order and the add order do not need to match.
		m_DbFields = New DBFieldCollection
		With m_DbFields
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
			.Add(New DBField(fkme.tableName, fkme.Fn(FeatureKeyMap.Fields.RelatedSwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))
			.Add(New DBField(fkme.tableName, fkme.Fn(FeatureKeyMap.Fields.Feature_Key_Map), Fields.FKMName.ToString, GetType(String)))
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.Button_Number), Fields.ButtonNumber.ToString, GetType(Int16)))
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.Button_Type), Fields.Button_Type.ToString, GetType(Int16)))
			.Add(New DBField(sf.tableName, sf.Fn(SwitchFeature.Fields.Feature_Name), Fields.Feature_Name.ToString, GetType(String)))
			.Add(New DBField(sfc.tableName, sfc.Fn(SwitchFeatureCode.Fields.Manufacturer_Feature_Name), Fields.Manufacturer_Feature_Name.ToString, GetType(String)))
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.Activator), Fields.Activator.ToString, GetType(Boolean)))
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.Indicator), Fields.Indicator.ToString, GetType(Boolean)))
			' GroupNumber is declared as Byte, while ButtonNumber and Button_Type are Int16 and
			' Activator and Indicator are Boolean.
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.Group_Number), Fields.GroupNumber.ToString, GetType(Byte)))
			' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
			.Add(New DBField(String.Empty, "NULL", Fields.Continuity.ToString, GetType(Boolean)))
			.Add(New DBField(String.Empty, "NULL", Fields.FeatureActivation.ToString, GetType(String)))
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.FeatureChangeType), Fields.FeatureChangeType.ToString, GetType(Byte)))
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.FeatureGUID), Fields.FeatureGUID.ToString, GetType(Guid)))
			.Add(New DBField(String.Empty, "NULL", Fields.FeatureKeyMapFeatIndexGUID.ToString, GetType(Guid)))
			.Add(New DBField(String.Empty, "NULL", Fields.FeatureParameterPrefix.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.Hierarchy.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.Insync.ToString, GetType(Boolean)))
			.Add(New DBField(String.Empty, "NULL", Fields.IsFreeOfCharge.ToString, GetType(Boolean)))
			.Add(New DBField(String.Empty, "NULL", Fields.KeyDescription.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.KeyFeatureName.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.KeyPressed.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.LEDType.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.ManufacturerFeatureNumber.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.ManufacturerItemDescr.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.Mapped.ToString, GetType(Boolean)))
			.Add(New DBField(String.Empty, "NULL", Fields.OutOfSync.ToString, GetType(Boolean)))
			.Add(New DBField(fkmfi.tableName, fkmfi.Fn(FeatureKeyMapFeatIndex.Fields.ServiceActive), Fields.ServiceActive.ToString, GetType(Boolean)))
			.Add(New DBField(String.Empty, "NULL", Fields.ShelfDescription.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.SlotNumber.ToString, GetType(Int16)))
			.Add(New DBField(String.Empty, "NULL", Fields.SwitchFeatureDTID.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.SwitchFeatureTypeID.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.fkmFeatureGUID.ToString, GetType(Guid)))
			' View columns the client's switch sync import (001 Frm_SwitchSyncImport, Frm_SwitchSyncImport_NeedData) names; nullable, added under the session-8 ruling.
			.Add(New DBField(String.Empty, "NULL", Fields.DN_Type.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.FKC.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.Key_Value.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.Port_Number.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.Relay_Rack.ToString, GetType(String)))
			.Add(New DBField(String.Empty, "NULL", Fields.Switch_Relay_Rack.ToString, GetType(String)))
		End With

		Return m_DbFields
	End Function

	''' <summary>
	''' Returns a field of a specific name from within the fields collection
	''' </summary>
	''' <param name="whichField">name of field</param>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
		Get
			' The field list is built on first use and kept in m_DbFields for later calls.
			If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
			' The key is the enum member name, which is the same text given as the alias in
			' GetFields.
			Return m_DbFields.Item(whichField.ToString)
		End Get
	End Property

	''' <summary>
	''' Returns the name of this view
	''' </summary>
	''' <value></value>
	''' <returns>The name of this class in the data store.</returns>
	''' <remarks></remarks>
	Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
		Get
			Return ViewNameShared
		End Get
	End Property

End Class
End Class
End Namespace
