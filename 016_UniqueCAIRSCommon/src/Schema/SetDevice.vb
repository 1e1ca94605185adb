' Defines the column list of the SetDevice view. GetFields builds a DBFieldCollection that maps
' columns of the SetType and SetTypeBySwitchType tables, plus one column read from the view
' itself, to aliases taken from the Fields enumeration. The collection is stored in m_DbFields as
' well as returned, so the instance keeps it after the call. ViewName exposes the shared view name
' under both the data-definition interface and the database-view interface.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class SetDevice
		Implements IClsDatabaseView
		Implements Unique.Utilities.IClsDataDefinition

		''' <summary>
		''' Each DBField pairs a source table and column with an alias and a .NET type. The alias is
		''' the name of a Fields member, so Fields.SetManufacturer gives the alias "SetManufacturer"
		''' while the column itself comes from SetType.Fields.Set_Manufacturer. Entries are added in
		''' enum order, from GUID through TotalExpansionGroups, and that order fixes the column
		''' order of the collection.
		''' </summary>
		Private Function GetFields() As Unique.Utilities.DBFieldCollection
			' The two schema instances serve only to resolve table names and column names through
			' their TableName and Fn members.
			Dim currentSetschema As New SetType
			Dim currentSetTypeBySwitchschema As New SetTypeBySwitchType

			m_DbFields = New Utilities.DBFieldCollection
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString, GetType(String)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Set_Manufacturer), Fields.SetManufacturer.ToString, GetType(Byte)))
			m_DbFields.Add(New Utilities.DBField(currentSetTypeBySwitchschema.TableName, currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.SwitchType), Fields.SwitchType.ToString, GetType(Byte)))
			m_DbFields.Add(New Utilities.DBField(currentSetTypeBySwitchschema.TableName, currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.Set_Protocol), Fields.SetProtocol.ToString, GetType(String)))
			m_DbFields.Add(New Utilities.DBField(currentSetTypeBySwitchschema.TableName, currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.Set_Version), Fields.SetVersion.ToString, GetType(String)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Total_Standard_Groups), Fields.TotalStandardGroups.ToString, GetType(Byte)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Total_Soft_Groups), Fields.TotalSoftGroups.ToString, GetType(Byte)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Set_Category), Fields.Set_Category.ToString, GetType(Byte)))
			' The extra argument attaches ExpansionModule's GUID relationship to this column,
			' which links the stored GUID to the ExpansionModule schema.
			m_DbFields.Add(New Utilities.DBField(currentSetTypeBySwitchschema.TableName, currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.ExpansionModuleGUID), Fields.ExpansionModuleGUID.ToString, GetType(Guid), ExpansionModule.GUIDRelationship))
			m_DbFields.Add(New Utilities.DBField(currentSetTypeBySwitchschema.TableName, currentSetTypeBySwitchschema.Fn(SetTypeBySwitchType.Fields.Expansion_Module_Count), Fields.Expansion_Module_Count.ToString, GetType(Integer)))
			' Name_In_Switch has no base-table source. Its table is this view's own name, and its
			' column and alias are both the Fn text of the member.
			m_DbFields.Add(New Utilities.DBField(ViewName, Fn(Fields.Name_In_Switch), Fn(Fields.Name_In_Switch), GetType(String)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Base_Set_Type), Fields.Base_Set_Type.ToString, GetType(Byte)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Total_Feature_Groups), Fields.TotalFeatureGroups.ToString, GetType(Byte)))
			m_DbFields.Add(New Utilities.DBField(currentSetschema.TableName, currentSetschema.Fn(SetType.Fields.Total_Expansion_Groups), Fields.TotalExpansionGroups.ToString, GetType(Byte)))
			' The returned object is the same one now held in m_DbFields, so later reads of the
			' field see this collection without another call.
			Return m_DbFields
		End Function

		Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return Me.ViewNameShared
			End Get
		End Property
		''' <summary>
		''' GetFields adds only the first fifteen members, GUID through TotalExpansionGroups. The
		''' remaining names have no entry in the collection it builds.
		''' </summary>
		Public Enum Fields
		    GUID
		    Set_Type_Name
		    SetManufacturer
		    SwitchType
		    SetProtocol
		    SetVersion
		    TotalStandardGroups
		    TotalSoftGroups
		    Set_Category
		    ExpansionModuleGUID
		    Expansion_Module_Count
		    Name_In_Switch
		    Base_Set_Type
		    TotalFeatureGroups
		    TotalExpansionGroups
		    SwitchUnitGUID
		    SetTypeGUID
		    ExpansionModule1GUID
		    ExpansionModule2GUID
		    SetTypeCategoryID
		    DeviceCount
		    SwitchGUID
		    DataSame
		    Port_Name
		    Directory_Number
		    SetMainGUID
		    Set_Name_In_Switch
		    Button_Number
		    Call_Appearance_Number
		    Manufacturer_Feature_Name
		    LineClassCodeGUID
		    LCCAccessGUID
		    LCCRestrictionGUID
		    DataLineClassCodeGUID
		    DataLCCAccessGUID
		    DataLCCRestrictionGUID
		    FKMName
		    Call_Pickup_Group
		    Intercom_Group
		    CXGRP
		    RAX
		    Ring_Type
		    Set_Manufacturer
		    Status
		    Notes
		End Enum
	End Class
End Class
End Namespace
