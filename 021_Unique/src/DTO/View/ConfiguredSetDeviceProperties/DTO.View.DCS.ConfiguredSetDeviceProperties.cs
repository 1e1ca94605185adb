/*
 * Describes the ConfiguredSetDeviceProperties table or view in four linked types. SchemaDef gives
 * each column name as a compile-time constant, SchemaName returns the same names from instance
 * methods that can prefix the table name, DTOBasic holds one row, and Query binds the shared query
 * base to DTOBasic. DTOBasic marks the class and every property twice, with the Unique reflection
 * TableOrView/ColumnAttribute and with the NPoco TableName/Column, so both mappers resolve the
 * same column for each property. The literals are repeated independently in each type, so renaming
 * a column means editing SchemaDef, SchemaName and both attributes on the matching property.
 */
using System;

namespace Unique.DTO.View.ConfiguredSetDeviceProperties
{
	/// <summary>
    /// Класс для получения литералов имён таблиц и колонок, без жёсткого указания инлайн-текстом в соотвествующих местах.<p/>
    /// Для использования в классах-наследниках других View.
    /// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This is the same literal that SchemaName.TableOrViewName() returns and that the
		/// TableOrView and TableName attributes on DTOBasic carry. As a const it is compiled into
		/// referencing assemblies, so a change reaches them only after they are rebuilt.
		/// </summary>
		public const string TableOrViewName = "ConfiguredSetDeviceProperties";
		/// <summary>
		/// In DTOBasic, GUID and SiteGUID are typed as non-nullable Guid, together with
		/// Primary_Number below. Every other column here whose name ends in GUID or Guid maps to
		/// Guid?, so only those can hold null.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		/// <summary>
		/// The literal is spelled "TCOGuid" with this casing, unlike its GUID-suffixed neighbours,
		/// and DTOBasic's column attributes use the same spelling.
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		/// <summary>
		/// This column maps to int? in DTOBasic, so it may be null, unlike the non-nullable Guid of
		/// Primary_Number.
		/// </summary>
		public const string FdPrimaryNumberButton = "Primary_Number_Button";
		public const string FdSetTemplateGUID = "SetTemplateGUID";
		public const string FdSetTypeGUID = "SetTypeGUID";
		/// <summary>
		/// Maps to a string in DTOBasic, with underscores kept in the literal.
		/// </summary>
		public const string FdSetNameInSwitch = "Set_Name_In_Switch";
		public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID";
		/// <summary>
		/// Despite the name, DTOBasic types this column as a non-nullable Guid rather than a
		/// number. Its literal shares a prefix with "Primary_Number_Button", so it needs to be
		/// matched by exact name, not by prefix.
		/// </summary>
		public const string FdPrimaryNumber = "Primary_Number";
		public const string FdPortGUID = "PortGUID";
		public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
		public const string FdPortDescription = "PortDescription";
		/// <summary>
		/// Mapped in DTOBasic as byte[], the only binary column in this view. See Copy for how that
		/// array is shared between a row and its copy.
		/// </summary>
		public const string FdPendingScripts = "PendingScripts";
		/// <summary>
		/// Typed as string in DTOBasic, not as a number.
		/// </summary>
		public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
		/// <summary>
		/// IP_Address and MAC_Address are plain strings in DTOBasic; no parsing or conversion of
		/// either value appears here.
		/// </summary>
		public const string FdIPAddress = "IP_Address";
		public const string FdMACAddress = "MAC_Address";
		/// <summary>
		/// Twenty Set_Misc columns, 1 through 20, all mapped as strings in DTOBasic. The digit in
		/// each constant name matches the suffix of its literal.
		/// </summary>
		public const string FdSetMisc1 = "Set_Misc_1";
		public const string FdSetMisc2 = "Set_Misc_2";
		public const string FdSetMisc3 = "Set_Misc_3";
		public const string FdSetMisc4 = "Set_Misc_4";
		public const string FdSetMisc5 = "Set_Misc_5";
		public const string FdSetMisc6 = "Set_Misc_6";
		public const string FdSetMisc7 = "Set_Misc_7";
		public const string FdSetMisc8 = "Set_Misc_8";
		public const string FdSetMisc9 = "Set_Misc_9";
		public const string FdSetMisc10 = "Set_Misc_10";
		public const string FdSetMisc11 = "Set_Misc_11";
		public const string FdSetMisc12 = "Set_Misc_12";
		public const string FdSetMisc13 = "Set_Misc_13";
		public const string FdSetMisc14 = "Set_Misc_14";
		public const string FdSetMisc15 = "Set_Misc_15";
		public const string FdSetMisc16 = "Set_Misc_16";
		public const string FdSetMisc17 = "Set_Misc_17";
		public const string FdSetMisc18 = "Set_Misc_18";
		public const string FdSetMisc19 = "Set_Misc_19";
		public const string FdSetMisc20 = "Set_Misc_20";
		/// <summary>
		/// Mapped in DTOBasic as bool?, so the value can be true, false or null.
		/// </summary>
		public const string FdHybridDigital = "Hybrid_Digital";
		public const string FdCoveragePath1 = "Coverage_Path_1";
		public const string FdCoveragePath2 = "Coverage_Path_2";
		/// <summary>
		/// This is the last of 43 constants, and SchemaName and DTOBasic list the same 43 columns
		/// in the same order. DTOBasic is marked ExplicitColumns for NPoco, so a column added to
		/// the view is mapped only once a property with a Column attribute is also added there.
		/// </summary>
		public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";

		/// <summary>
		/// Every member is a const, and C# does not allow consts to be read through an instance.
		/// Creating a SchemaDef therefore gives access to nothing; use the type name directly.
		/// </summary>
		public SchemaDef(){}
	}

	/// <summary>
    /// Класс для получения литералов имён таблиц и колонок, без жёсткого указания инлайн-текстом в соотвествующих местах.<p/>
    /// Основные отличия от SchemaDef: включение в имя колонки префикса с именем таблицы.
    /// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same literal as SchemaDef.TableOrViewName, but as an instance method.
		/// SchemaName declares no constructor, so callers use the implicit public one, new
		/// SchemaName(). The Fn methods below do not call this method; each carries its own copy of
		/// the table name as its prefix.
		/// </summary>
		public string TableOrViewName() { return "ConfiguredSetDeviceProperties"; }
		/// <summary>
		/// Every Fn method has this shape. It returns the bare column name by default, or the table
		/// name, a dot and the column name when includeTableName is true. For example, FnGUID()
		/// gives "GUID" and FnGUID(true) gives "ConfiguredSetDeviceProperties.GUID". The qualified
		/// form is what tells same-named columns apart when several tables appear in one query. No
		/// quoting or brackets are added to either part.
		/// </summary>
		public string FnGUID(bool includeTableName = false) { string result = "GUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSiteGUID(bool includeTableName = false) { string result = "SiteGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSwitchGUID(bool includeTableName = false) { string result = "SwitchGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnOrganizationGUID(bool includeTableName = false) { string result = "OrganizationGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSubscriberGUID(bool includeTableName = false) { string result = "SubscriberGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		/// <summary>
		/// Returns "TCOGuid" with this exact casing, matching SchemaDef.FdTCOGuid.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false) { string result = "TCOGuid"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		/// <summary>
		/// Method names drop underscores but results keep them. For example,
		/// FnPrimaryNumberButton(true) yields
		/// "ConfiguredSetDeviceProperties.Primary_Number_Button".
		/// </summary>
		public string FnPrimaryNumberButton(bool includeTableName = false) { string result = "Primary_Number_Button"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetTemplateGUID(bool includeTableName = false) { string result = "SetTemplateGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetTypeGUID(bool includeTableName = false) { string result = "SetTypeGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetNameInSwitch(bool includeTableName = false) { string result = "Set_Name_In_Switch"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnFeatureKeyMapGUID(bool includeTableName = false) { string result = "FeatureKeyMapGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		/// <summary>
		/// Returns "Primary_Number". Note that FnPrimaryNumberButton's literal begins with this
		/// same text.
		/// </summary>
		public string FnPrimaryNumber(bool includeTableName = false) { string result = "Primary_Number"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnPortGUID(bool includeTableName = false) { string result = "PortGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetDeviceIdentifier(bool includeTableName = false) { string result = "Set_Device_Identifier"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnPortDescription(bool includeTableName = false) { string result = "PortDescription"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnPendingScripts(bool includeTableName = false) { string result = "PendingScripts"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnTroubleRestorationPriority(bool includeTableName = false) { string result = "Trouble_Restoration_Priority"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnIPAddress(bool includeTableName = false) { string result = "IP_Address"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnMACAddress(bool includeTableName = false) { string result = "MAC_Address"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		/// <summary>
		/// The twenty Set_Misc methods differ only in their trailing digit. For example,
		/// FnSetMisc7(true) gives "ConfiguredSetDeviceProperties.Set_Misc_7".
		/// </summary>
		public string FnSetMisc1(bool includeTableName = false) { string result = "Set_Misc_1"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc2(bool includeTableName = false) { string result = "Set_Misc_2"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc3(bool includeTableName = false) { string result = "Set_Misc_3"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc4(bool includeTableName = false) { string result = "Set_Misc_4"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc5(bool includeTableName = false) { string result = "Set_Misc_5"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc6(bool includeTableName = false) { string result = "Set_Misc_6"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc7(bool includeTableName = false) { string result = "Set_Misc_7"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc8(bool includeTableName = false) { string result = "Set_Misc_8"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc9(bool includeTableName = false) { string result = "Set_Misc_9"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc10(bool includeTableName = false) { string result = "Set_Misc_10"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc11(bool includeTableName = false) { string result = "Set_Misc_11"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc12(bool includeTableName = false) { string result = "Set_Misc_12"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc13(bool includeTableName = false) { string result = "Set_Misc_13"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc14(bool includeTableName = false) { string result = "Set_Misc_14"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc15(bool includeTableName = false) { string result = "Set_Misc_15"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc16(bool includeTableName = false) { string result = "Set_Misc_16"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc17(bool includeTableName = false) { string result = "Set_Misc_17"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc18(bool includeTableName = false) { string result = "Set_Misc_18"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc19(bool includeTableName = false) { string result = "Set_Misc_19"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnSetMisc20(bool includeTableName = false) { string result = "Set_Misc_20"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnHybridDigital(bool includeTableName = false) { string result = "Hybrid_Digital"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnCoveragePath1(bool includeTableName = false) { string result = "Coverage_Path_1"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		public string FnCoveragePath2(bool includeTableName = false) { string result = "Coverage_Path_2"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
		/// <summary>
		/// This is the last of the 43 Fn methods, and SchemaName has no member that lists them. A
		/// new column therefore needs its own method here, built on the same pattern with the
		/// prefix literal typed in again.
		/// </summary>
		public string FnEmergencyResponseLocationGUID(bool includeTableName = false) { string result = "EmergencyResponseLocationGUID"; if(includeTableName) { result = "ConfiguredSetDeviceProperties." + result; } return result; }
	}
	/// <summary>
	///	Object holding data from a single row in Table or View 'ConfiguredSetDeviceProperties'.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("ConfiguredSetDeviceProperties")]
	[global::Unique.Lib.NPoco.TableNameAttribute("ConfiguredSetDeviceProperties")]
	[global::Unique.Lib.NPoco.ExplicitColumnsAttribute]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Database Column: GUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[global::Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID{get;set;}
		/// <summary>
		/// Database Column: SiteGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		[global::Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid SiteGUID{get;set;}
		/// <summary>
		/// Database Column: SwitchGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
		[global::Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid? SwitchGUID{get;set;}
		/// <summary>
		/// Database Column: OrganizationGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
		[global::Unique.Lib.NPoco.Column("OrganizationGUID")]
		public System.Guid? OrganizationGUID{get;set;}
		/// <summary>
		/// Database Column: SubscriberGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
		[global::Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Guid? SubscriberGUID{get;set;}
		/// <summary>
		/// Database Column: TCOGuid
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid")]
		[global::Unique.Lib.NPoco.Column("TCOGuid")]
		public System.Guid? TCOGuid{get;set;}
		/// <summary>
		/// Database Column: Primary_Number_Button
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number_Button")]
		[global::Unique.Lib.NPoco.Column("Primary_Number_Button")]
		public int? PrimaryNumberButton{get;set;}
		/// <summary>
		/// Database Column: SetTemplateGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTemplateGUID")]
		[global::Unique.Lib.NPoco.Column("SetTemplateGUID")]
		public System.Guid? SetTemplateGUID{get;set;}
		/// <summary>
		/// Database Column: SetTypeGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTypeGUID")]
		[global::Unique.Lib.NPoco.Column("SetTypeGUID")]
		public System.Guid? SetTypeGUID{get;set;}
		/// <summary>
		/// Database Column: Set_Name_In_Switch
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Name_In_Switch")]
		[global::Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
		public string SetNameInSwitch{get;set;}
		/// <summary>
		/// Database Column: FeatureKeyMapGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureKeyMapGUID")]
		[global::Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
		public System.Guid? FeatureKeyMapGUID{get;set;}
		/// <summary>
		/// Database Column: Primary_Number
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number")]
		[global::Unique.Lib.NPoco.Column("Primary_Number")]
		public System.Guid PrimaryNumber{get;set;}
		/// <summary>
		/// Database Column: PortGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PortGUID")]
		[global::Unique.Lib.NPoco.Column("PortGUID")]
		public System.Guid? PortGUID{get;set;}
		/// <summary>
		/// Database Column: Set_Device_Identifier
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Device_Identifier")]
		[global::Unique.Lib.NPoco.Column("Set_Device_Identifier")]
		public string SetDeviceIdentifier{get;set;}
		/// <summary>
		/// Database Column: PortDescription
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PortDescription")]
		[global::Unique.Lib.NPoco.Column("PortDescription")]
		public string PortDescription{get;set;}
		/// <summary>
		/// Database Column: PendingScripts
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PendingScripts")]
		[global::Unique.Lib.NPoco.Column("PendingScripts")]
		public byte[] PendingScripts{get;set;}
		/// <summary>
		/// Database Column: Trouble_Restoration_Priority
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Restoration_Priority")]
		[global::Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
		public string TroubleRestorationPriority{get;set;}
		/// <summary>
		/// Database Column: IP_Address
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IP_Address")]
		[global::Unique.Lib.NPoco.Column("IP_Address")]
		public string IPAddress{get;set;}
		/// <summary>
		/// Database Column: MAC_Address
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("MAC_Address")]
		[global::Unique.Lib.NPoco.Column("MAC_Address")]
		public string MACAddress{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_1
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_1")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_1")]
		public string SetMisc1{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_2
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_2")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_2")]
		public string SetMisc2{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_3
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_3")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_3")]
		public string SetMisc3{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_4
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_4")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_4")]
		public string SetMisc4{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_5
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_5")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_5")]
		public string SetMisc5{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_6
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_6")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_6")]
		public string SetMisc6{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_7
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_7")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_7")]
		public string SetMisc7{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_8
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_8")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_8")]
		public string SetMisc8{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_9
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_9")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_9")]
		public string SetMisc9{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_10
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_10")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_10")]
		public string SetMisc10{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_11
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_11")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_11")]
		public string SetMisc11{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_12
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_12")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_12")]
		public string SetMisc12{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_13
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_13")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_13")]
		public string SetMisc13{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_14
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_14")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_14")]
		public string SetMisc14{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_15
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_15")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_15")]
		public string SetMisc15{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_16
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_16")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_16")]
		public string SetMisc16{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_17
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_17")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_17")]
		public string SetMisc17{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_18
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_18")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_18")]
		public string SetMisc18{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_19
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_19")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_19")]
		public string SetMisc19{get;set;}
		/// <summary>
		/// Database Column: Set_Misc_20
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_20")]
		[global::Unique.Lib.NPoco.Column("Set_Misc_20")]
		public string SetMisc20{get;set;}
		/// <summary>
		/// Database Column: Hybrid_Digital
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Hybrid_Digital")]
		[global::Unique.Lib.NPoco.Column("Hybrid_Digital")]
		public bool? HybridDigital{get;set;}
		/// <summary>
		/// Database Column: Coverage_Path_1
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_1")]
		[global::Unique.Lib.NPoco.Column("Coverage_Path_1")]
		public string CoveragePath1{get;set;}
		/// <summary>
		/// Database Column: Coverage_Path_2
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_2")]
		[global::Unique.Lib.NPoco.Column("Coverage_Path_2")]
		public string CoveragePath2{get;set;}
		/// <summary>
		/// Database Column: EmergencyResponseLocationGUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("EmergencyResponseLocationGUID")]
		[global::Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
		public System.Guid? EmergencyResponseLocationGUID{get;set;}

		/// <summary>
        /// Клонирование DTO-объекта без сохранения в БД.
        /// </summary>
		public DTOBasic Copy() {
			// MemberwiseClone makes a shallow copy. Value-typed properties such as the Guid, int?
			// and bool? ones are duplicated, and strings are shared but immutable. The
			// PendingScripts byte[] is the same array in both objects, so writing into its
			// elements through the copy also changes the original. The cast is needed because
			// MemberwiseClone is declared on System.Object and returns object. Nothing is read
			// from or written to the database.
			return (DTOBasic)this.MemberwiseClone();
		}
		/// <summary>
		/// .ctor
		/// </summary>
		public DTOBasic(){}
	}
	/// <summary>
	/// Object containing query criteria/parameters
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	    /// <summary>
	    /// Query only fixes CommonQuery's type argument to DTOBasic and declares no members or
	    /// logic of its own. The empty constructor implicitly runs the base class's parameterless
	    /// constructor, which does all the setup.
	    /// </summary>
	    public Query()
	    {
	    }
	}
}
