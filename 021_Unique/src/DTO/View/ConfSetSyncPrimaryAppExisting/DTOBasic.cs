/*
 * Holds one row of the ConfSetSyncPrimaryAppExisting table or view as a property bag whose only
 * behaviour is a shallow copy. NPoco reads and writes it through TableName, ExplicitColumns and
 * its own Column attribute on each property. A separate reflection layer finds the same source and
 * columns through TableOrViewAttribute and a second Column attribute, so both sets of strings must
 * always agree. The first five columns are GUID, SyncProjectGUID, Processing_State, Record_State
 * and Status. Every later column X is followed by a twin X_CAIRS of the same CLR type, so both
 * values of each field arrive together in one instance. Copy gives callers an independent
 * duplicate to change without touching the loaded row.
 */
#region Using 
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
#endregion

namespace Unique.DTO.View.ConfSetSyncPrimaryAppExisting
{
	#region DTO
	// Serializable lets the runtime formatters write an instance field by field, which here means
	// the compiler-generated backing field of every auto-property. ExplicitColumns makes NPoco map
	// only properties that carry its Column attribute, so a property added without that attribute
	// is skipped on both read and write, and no error is raised. TableName and
	// TableOrViewAttribute hold the same source name for the two mapping layers. Renaming the
	// source means changing both strings together, or one layer will query a name the other no
	// longer uses.
	[Serializable()]
	[TableName("ConfSetSyncPrimaryAppExisting")]
	[ExplicitColumns()]
	[TableOrViewAttribute("ConfSetSyncPrimaryAppExisting")]
	#endregion
	public class DTOBasic: IDTOBase, GUIDField
	{
		#region Variables
		#region GUID: uniqueidentifier
		/// <summary>
		/// Every property in this class carries two Column attributes with identical column
		/// strings. They are written with full namespaces because both Unique.Lib.NPoco and
		/// Unique.Utilities.DTO.Reflection are imported above and each supplies a Column type, so
		/// an unqualified [Column] would be an ambiguous reference and fail to compile. GUID is a
		/// plain Guid, not Guid?, so an instance created with new and never filled reports
		/// Guid.Empty here rather than null.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid GUID { get; set; }
		#endregion
		#region SyncProjectGUID: uniqueidentifier
		/// <summary>
		/// Along with GUID, this is one of only two Guid columns declared without Nullable. With
		/// ProcessingState and RecordState, they make up the four value-type properties that cannot
		/// hold null at all. If one of them had to represent a missing value, its type would have
		/// to change to the nullable form, which also changes the property's signature for every
		/// caller.
		/// </summary>
		[Unique.Lib.NPoco.Column("SyncProjectGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SyncProjectGUID")]
		public System.Guid SyncProjectGUID { get; set; }
		#endregion
		#region Processing_State: tinyint
		/// <summary>
		/// The tinyint column maps to System.Byte, so the property holds only 0 through 255.
		/// Assigning a larger integer needs an explicit cast, and in an unchecked context that cast
		/// wraps: an int 300 becomes 44 (300 minus 256). The property name drops the underscore
		/// from Processing_State. The mapping still works because both attributes bind by the
		/// column string, not by the property name.
		/// </summary>
		[Unique.Lib.NPoco.Column("Processing_State")]
		[Unique.Utilities.DTO.Reflection.Column("Processing_State")]
		public System.Byte ProcessingState { get; set; }
		#endregion
		#region Record_State: tinyint
		/// <summary>
		/// Like ProcessingState, this is a non-nullable byte. A default-constructed instance
		/// therefore reads 0 here, which cannot be told apart from a stored 0. Code that needs to
		/// know whether a row was really loaded has to check something other than this value.
		/// </summary>
		[Unique.Lib.NPoco.Column("Record_State")]
		[Unique.Utilities.DTO.Reflection.Column("Record_State")]
		public System.Byte RecordState { get; set; }
		#endregion
		#region Status: text
		/// <summary>
		/// The text column maps to System.String, the first of many reference-typed columns. Null
		/// and an empty string are distinct values and stay distinct through the object. Status is
		/// the last of the five leading columns that have no _CAIRS twin; from the next property
		/// on, every column is paired.
		/// </summary>
		[Unique.Lib.NPoco.Column("Status")]
		[Unique.Utilities.DTO.Reflection.Column("Status")]
		public System.String Status { get; set; }
		#endregion
		#region SetMainGUID: uniqueidentifier
		/// <summary>
		/// From here to the end, each column X is followed by a column X_CAIRS of the same CLR
		/// type. The twin's property takes the same name with CAIRS appended, for example
		/// SetMainGUID_CAIRS becomes SetMainGUIDCAIRS. Adding a new pair therefore means two
		/// properties and four attribute lines in total. Guid? lets an absent value stay null
		/// instead of collapsing to Guid.Empty.
		/// </summary>
		[Unique.Lib.NPoco.Column("SetMainGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]
		public System.Nullable<System.Guid> SetMainGUID { get; set; }
		#endregion
		#region SetMainGUID_CAIRS: uniqueidentifier
		/// <summary>
		/// Because both members of the pair are Guid?, comparing them with == gives true when both
		/// are null and false when only one is null. This differs from comparing two non-nullable
		/// Guids, where an unfilled pair would compare equal as Guid.Empty.
		/// </summary>
		[Unique.Lib.NPoco.Column("SetMainGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SetMainGUID_CAIRS")]
		public System.Nullable<System.Guid> SetMainGUIDCAIRS { get; set; }
		#endregion
		#region SiteGUID: uniqueidentifier
		/// <summary>
		/// The region label above each property records the column's database type, and the CLR
		/// type follows it consistently throughout: uniqueidentifier maps to Guid?, tinyint to
		/// Byte?, int to Int32?, bit to Boolean?, datetime to DateTime? and text to String. The
		/// only exceptions are the four leading non-nullable value columns.
		/// </summary>
		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		public System.Nullable<System.Guid> SiteGUID { get; set; }
		#endregion
		#region SiteGUID_CAIRS: uniqueidentifier
		/// <summary>
		/// The two columns of a pair are independent properties. Nothing in this class keeps them
		/// equal, copies one into the other, or fills a null twin from its partner; any such rule
		/// lives in the code that reads or writes the row.
		/// </summary>
		[Unique.Lib.NPoco.Column("SiteGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID_CAIRS")]
		public System.Nullable<System.Guid> SiteGUIDCAIRS { get; set; }
		#endregion
		#region Set_Device_Identifier: text
		/// <summary>
		/// The column name has underscores (Set_Device_Identifier) that the property name drops.
		/// When searching the code base for where this column is used, look for the attribute
		/// string rather than the property name.
		/// </summary>
		[Unique.Lib.NPoco.Column("Set_Device_Identifier")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier")]
		public System.String SetDeviceIdentifier { get; set; }
		#endregion
		#region Set_Device_Identifier_CAIRS: text
		/// <summary>
		/// The twin's column is the base name plus _CAIRS, which after underscores are removed
		/// yields SetDeviceIdentifierCAIRS. That property name can only be traced back to its
		/// column through the attribute.
		/// </summary>
		[Unique.Lib.NPoco.Column("Set_Device_Identifier_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier_CAIRS")]
		public System.String SetDeviceIdentifierCAIRS { get; set; }
		#endregion
		#region SwitchGUID: uniqueidentifier
		/// <summary>
		/// This is a nullable Guid like the other identifier-style columns. Code that reads it
		/// should test HasValue or compare with null before using .Value, which throws
		/// InvalidOperationException when the column was null.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		public System.Nullable<System.Guid> SwitchGUID { get; set; }
		#endregion
		#region SwitchGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("SwitchGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID_CAIRS")]
		public System.Nullable<System.Guid> SwitchGUIDCAIRS { get; set; }
		#endregion
		#region OrganizationGUID: uniqueidentifier
		/// <summary>
		/// OrganizationGUID and SubscriberGUID, with their twins, are four separate Guid?
		/// properties. A null in one says nothing about the others, since the class links none of
		/// them.
		/// </summary>
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		public System.Nullable<System.Guid> OrganizationGUID { get; set; }
		#endregion
		#region OrganizationGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("OrganizationGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID_CAIRS")]
		public System.Nullable<System.Guid> OrganizationGUIDCAIRS { get; set; }
		#endregion
		#region SubscriberGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public System.Nullable<System.Guid> SubscriberGUID { get; set; }
		#endregion
		#region SubscriberGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("SubscriberGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID_CAIRS")]
		public System.Nullable<System.Guid> SubscriberGUIDCAIRS { get; set; }
		#endregion
		#region TCOGuid: uniqueidentifier
		/// <summary>
		/// The column is spelled TCOGuid, with lowercase "uid", unlike the GUID suffix used by its
		/// neighbours. The attribute strings keep that exact spelling. Altering the case to match
		/// the others may stop the mapping wherever the source compares column names
		/// case-sensitively.
		/// </summary>
		[Unique.Lib.NPoco.Column("TCOGuid")]
		[Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
		public System.Nullable<System.Guid> TCOGuid { get; set; }
		#endregion
		#region TCOGuid_CAIRS: uniqueidentifier
		/// <summary>
		/// The twin keeps the same mixed-case spelling, TCOGuid_CAIRS, and its property is
		/// TCOGuidCAIRS.
		/// </summary>
		[Unique.Lib.NPoco.Column("TCOGuid_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("TCOGuid_CAIRS")]
		public System.Nullable<System.Guid> TCOGuidCAIRS { get; set; }
		#endregion
		#region SetTemplateGUID: uniqueidentifier
		/// <summary>
		/// SetTemplateGUID and SetTypeGUID are adjacent but independent Guid? columns, each with
		/// its own twin. The property order here follows the attribute layout and has no effect on
		/// mapping, because NPoco and the reflection layer bind by name.
		/// </summary>
		[Unique.Lib.NPoco.Column("SetTemplateGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SetTemplateGUID")]
		public System.Nullable<System.Guid> SetTemplateGUID { get; set; }
		#endregion
		#region SetTemplateGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("SetTemplateGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SetTemplateGUID_CAIRS")]
		public System.Nullable<System.Guid> SetTemplateGUIDCAIRS { get; set; }
		#endregion
		#region SetTypeGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("SetTypeGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
		public System.Nullable<System.Guid> SetTypeGUID { get; set; }
		#endregion
		#region SetTypeGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("SetTypeGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SetTypeGUID_CAIRS")]
		public System.Nullable<System.Guid> SetTypeGUIDCAIRS { get; set; }
		#endregion
		#region PortGUID: uniqueidentifier
		/// <summary>
		/// PortGUID and PortDescription sit next to each other as separate pairs: one a Guid?, the
		/// other text. The class ties neither value to the other.
		/// </summary>
		[Unique.Lib.NPoco.Column("PortGUID")]
		[Unique.Utilities.DTO.Reflection.Column("PortGUID")]
		public System.Nullable<System.Guid> PortGUID { get; set; }
		#endregion
		#region PortGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("PortGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("PortGUID_CAIRS")]
		public System.Nullable<System.Guid> PortGUIDCAIRS { get; set; }
		#endregion
		#region PortDescription: text
		/// <summary>
		/// Text maps to String with no length limit enforced by this class. Any length the source
		/// column allows, or rejects, is decided only when the value is written.
		/// </summary>
		[Unique.Lib.NPoco.Column("PortDescription")]
		[Unique.Utilities.DTO.Reflection.Column("PortDescription")]
		public System.String PortDescription { get; set; }
		#endregion
		#region PortDescription_CAIRS: text
		[Unique.Lib.NPoco.Column("PortDescription_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("PortDescription_CAIRS")]
		public System.String PortDescriptionCAIRS { get; set; }
		#endregion
		#region FeatureKeyMapGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
		[Unique.Utilities.DTO.Reflection.Column("FeatureKeyMapGUID")]
		public System.Nullable<System.Guid> FeatureKeyMapGUID { get; set; }
		#endregion
		#region FeatureKeyMapGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("FeatureKeyMapGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("FeatureKeyMapGUID_CAIRS")]
		public System.Nullable<System.Guid> FeatureKeyMapGUIDCAIRS { get; set; }
		#endregion
		#region Trouble_Restoration_Priority: text
		/// <summary>
		/// Despite "Priority" in its name, the column is text, not a number. Ordering rows by this
		/// property compares strings, so "10" sorts before "9".
		/// </summary>
		[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
		[Unique.Utilities.DTO.Reflection.Column("Trouble_Restoration_Priority")]
		public System.String TroubleRestorationPriority { get; set; }
		#endregion
		#region Trouble_Restoration_Priority_CAIRS: text
		[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Trouble_Restoration_Priority_CAIRS")]
		public System.String TroubleRestorationPriorityCAIRS { get; set; }
		#endregion
		#region IP_Address: text
		/// <summary>
		/// This is free text, not System.Net.IPAddress, so the class does no format check. Any
		/// string, including null or an empty string, is accepted and written back exactly as held.
		/// </summary>
		[Unique.Lib.NPoco.Column("IP_Address")]
		[Unique.Utilities.DTO.Reflection.Column("IP_Address")]
		public System.String IPAddress { get; set; }
		#endregion
		#region IP_Address_CAIRS: text
		[Unique.Lib.NPoco.Column("IP_Address_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("IP_Address_CAIRS")]
		public System.String IPAddressCAIRS { get; set; }
		#endregion
		#region MAC_Address: text
		/// <summary>
		/// Like IPAddress, this is plain text with no parsing. Differences in case or separators
		/// between this value and its twin survive as they are, so an ordinal string comparison of
		/// the pair can report a difference even when both describe the same value.
		/// </summary>
		[Unique.Lib.NPoco.Column("MAC_Address")]
		[Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
		public System.String MACAddress { get; set; }
		#endregion
		#region MAC_Address_CAIRS: text
		[Unique.Lib.NPoco.Column("MAC_Address_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("MAC_Address_CAIRS")]
		public System.String MACAddressCAIRS { get; set; }
		#endregion
		#region Set_Misc_1: text
		/// <summary>
		/// Set_Misc_1 through Set_Misc_20 form twenty pairs, forty string properties in all, named
		/// SetMiscN and SetMiscNCAIRS. To reach one by number through the column strings, build the
		/// name from N: for N = 7 that gives Set_Misc_7 and Set_Misc_7_CAIRS.
		/// </summary>
		[Unique.Lib.NPoco.Column("Set_Misc_1")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_1")]
		public System.String SetMisc1 { get; set; }
		#endregion
		#region Set_Misc_1_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_1_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_1_CAIRS")]
		public System.String SetMisc1CAIRS { get; set; }
		#endregion
		#region Set_Misc_2: text
		[Unique.Lib.NPoco.Column("Set_Misc_2")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_2")]
		public System.String SetMisc2 { get; set; }
		#endregion
		#region Set_Misc_2_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_2_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_2_CAIRS")]
		public System.String SetMisc2CAIRS { get; set; }
		#endregion
		#region Set_Misc_3: text
		[Unique.Lib.NPoco.Column("Set_Misc_3")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_3")]
		public System.String SetMisc3 { get; set; }
		#endregion
		#region Set_Misc_3_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_3_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_3_CAIRS")]
		public System.String SetMisc3CAIRS { get; set; }
		#endregion
		#region Set_Misc_4: text
		[Unique.Lib.NPoco.Column("Set_Misc_4")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_4")]
		public System.String SetMisc4 { get; set; }
		#endregion
		#region Set_Misc_4_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_4_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_4_CAIRS")]
		public System.String SetMisc4CAIRS { get; set; }
		#endregion
		#region Set_Misc_5: text
		[Unique.Lib.NPoco.Column("Set_Misc_5")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_5")]
		public System.String SetMisc5 { get; set; }
		#endregion
		#region Set_Misc_5_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_5_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_5_CAIRS")]
		public System.String SetMisc5CAIRS { get; set; }
		#endregion
		#region Set_Misc_6: text
		[Unique.Lib.NPoco.Column("Set_Misc_6")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_6")]
		public System.String SetMisc6 { get; set; }
		#endregion
		#region Set_Misc_6_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_6_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_6_CAIRS")]
		public System.String SetMisc6CAIRS { get; set; }
		#endregion
		#region Set_Misc_7: text
		[Unique.Lib.NPoco.Column("Set_Misc_7")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_7")]
		public System.String SetMisc7 { get; set; }
		#endregion
		#region Set_Misc_7_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_7_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_7_CAIRS")]
		public System.String SetMisc7CAIRS { get; set; }
		#endregion
		#region Set_Misc_8: text
		[Unique.Lib.NPoco.Column("Set_Misc_8")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_8")]
		public System.String SetMisc8 { get; set; }
		#endregion
		#region Set_Misc_8_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_8_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_8_CAIRS")]
		public System.String SetMisc8CAIRS { get; set; }
		#endregion
		#region Set_Misc_9: text
		[Unique.Lib.NPoco.Column("Set_Misc_9")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_9")]
		public System.String SetMisc9 { get; set; }
		#endregion
		#region Set_Misc_9_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_9_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_9_CAIRS")]
		public System.String SetMisc9CAIRS { get; set; }
		#endregion
		#region Set_Misc_10: text
		/// <summary>
		/// The numbers are not zero-padded. Sorting these column names as strings puts Set_Misc_10
		/// right after Set_Misc_1 and before Set_Misc_2, so where order matters, sort by the
		/// numeric part instead.
		/// </summary>
		[Unique.Lib.NPoco.Column("Set_Misc_10")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_10")]
		public System.String SetMisc10 { get; set; }
		#endregion
		#region Set_Misc_10_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_10_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_10_CAIRS")]
		public System.String SetMisc10CAIRS { get; set; }
		#endregion
		#region Set_Misc_11: text
		[Unique.Lib.NPoco.Column("Set_Misc_11")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_11")]
		public System.String SetMisc11 { get; set; }
		#endregion
		#region Set_Misc_11_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_11_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_11_CAIRS")]
		public System.String SetMisc11CAIRS { get; set; }
		#endregion
		#region Set_Misc_12: text
		[Unique.Lib.NPoco.Column("Set_Misc_12")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_12")]
		public System.String SetMisc12 { get; set; }
		#endregion
		#region Set_Misc_12_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_12_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_12_CAIRS")]
		public System.String SetMisc12CAIRS { get; set; }
		#endregion
		#region Set_Misc_13: text
		[Unique.Lib.NPoco.Column("Set_Misc_13")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_13")]
		public System.String SetMisc13 { get; set; }
		#endregion
		#region Set_Misc_13_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_13_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_13_CAIRS")]
		public System.String SetMisc13CAIRS { get; set; }
		#endregion
		#region Set_Misc_14: text
		[Unique.Lib.NPoco.Column("Set_Misc_14")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_14")]
		public System.String SetMisc14 { get; set; }
		#endregion
		#region Set_Misc_14_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_14_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_14_CAIRS")]
		public System.String SetMisc14CAIRS { get; set; }
		#endregion
		#region Set_Misc_15: text
		[Unique.Lib.NPoco.Column("Set_Misc_15")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_15")]
		public System.String SetMisc15 { get; set; }
		#endregion
		#region Set_Misc_15_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_15_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_15_CAIRS")]
		public System.String SetMisc15CAIRS { get; set; }
		#endregion
		#region Set_Misc_16: text
		[Unique.Lib.NPoco.Column("Set_Misc_16")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_16")]
		public System.String SetMisc16 { get; set; }
		#endregion
		#region Set_Misc_16_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_16_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_16_CAIRS")]
		public System.String SetMisc16CAIRS { get; set; }
		#endregion
		#region Set_Misc_17: text
		[Unique.Lib.NPoco.Column("Set_Misc_17")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_17")]
		public System.String SetMisc17 { get; set; }
		#endregion
		#region Set_Misc_17_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_17_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_17_CAIRS")]
		public System.String SetMisc17CAIRS { get; set; }
		#endregion
		#region Set_Misc_18: text
		[Unique.Lib.NPoco.Column("Set_Misc_18")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_18")]
		public System.String SetMisc18 { get; set; }
		#endregion
		#region Set_Misc_18_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_18_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_18_CAIRS")]
		public System.String SetMisc18CAIRS { get; set; }
		#endregion
		#region Set_Misc_19: text
		[Unique.Lib.NPoco.Column("Set_Misc_19")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_19")]
		public System.String SetMisc19 { get; set; }
		#endregion
		#region Set_Misc_19_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_19_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_19_CAIRS")]
		public System.String SetMisc19CAIRS { get; set; }
		#endregion
		#region Set_Misc_20: text
		/// <summary>
		/// Set_Misc_20 and its twin close the numbered series. There is no Set_Misc_21, so any loop
		/// over these columns must stop at 20.
		/// </summary>
		[Unique.Lib.NPoco.Column("Set_Misc_20")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_20")]
		public System.String SetMisc20 { get; set; }
		#endregion
		#region Set_Misc_20_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Misc_20_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Misc_20_CAIRS")]
		public System.String SetMisc20CAIRS { get; set; }
		#endregion
		#region Set_Name_In_Switch: text
		/// <summary>
		/// The column name ends in _In_Switch; the property joins the words as SetNameInSwitch, and
		/// the twin adds CAIRS.
		/// </summary>
		[Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Name_In_Switch")]
		public System.String SetNameInSwitch { get; set; }
		#endregion
		#region Set_Name_In_Switch_CAIRS: text
		[Unique.Lib.NPoco.Column("Set_Name_In_Switch_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Set_Name_In_Switch_CAIRS")]
		public System.String SetNameInSwitchCAIRS { get; set; }
		#endregion
		#region Hybrid_Digital: bit
		/// <summary>
		/// bit maps to Boolean?, which has three states: null, false and true. A test such as
		/// HybridDigital == true treats null the same as false, while reading HybridDigital.Value
		/// throws when the column was null.
		/// </summary>
		[Unique.Lib.NPoco.Column("Hybrid_Digital")]
		[Unique.Utilities.DTO.Reflection.Column("Hybrid_Digital")]
		public System.Nullable<System.Boolean> HybridDigital { get; set; }
		#endregion
		#region Hybrid_Digital_CAIRS: bit
		[Unique.Lib.NPoco.Column("Hybrid_Digital_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Hybrid_Digital_CAIRS")]
		public System.Nullable<System.Boolean> HybridDigitalCAIRS { get; set; }
		#endregion
		#region Primary_Number_Button: int
		/// <summary>
		/// The int column maps to Int32?, so the property holds null or any value from −2147483648
		/// to 2147483647. The class applies no narrower range check.
		/// </summary>
		[Unique.Lib.NPoco.Column("Primary_Number_Button")]
		[Unique.Utilities.DTO.Reflection.Column("Primary_Number_Button")]
		public System.Nullable<System.Int32> PrimaryNumberButton { get; set; }
		#endregion
		#region Primary_Number_Button_CAIRS: int
		[Unique.Lib.NPoco.Column("Primary_Number_Button_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Primary_Number_Button_CAIRS")]
		public System.Nullable<System.Int32> PrimaryNumberButtonCAIRS { get; set; }
		#endregion
		#region Coverage_Path_1: text
		/// <summary>
		/// Coverage_Path_1 and Coverage_Path_2 are the only two numbered coverage columns, each a
		/// text pair. Whether one is set says nothing about the other.
		/// </summary>
		[Unique.Lib.NPoco.Column("Coverage_Path_1")]
		[Unique.Utilities.DTO.Reflection.Column("Coverage_Path_1")]
		public System.String CoveragePath1 { get; set; }
		#endregion
		#region Coverage_Path_1_CAIRS: text
		[Unique.Lib.NPoco.Column("Coverage_Path_1_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Coverage_Path_1_CAIRS")]
		public System.String CoveragePath1CAIRS { get; set; }
		#endregion
		#region Coverage_Path_2: text
		[Unique.Lib.NPoco.Column("Coverage_Path_2")]
		[Unique.Utilities.DTO.Reflection.Column("Coverage_Path_2")]
		public System.String CoveragePath2 { get; set; }
		#endregion
		#region Coverage_Path_2_CAIRS: text
		[Unique.Lib.NPoco.Column("Coverage_Path_2_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Coverage_Path_2_CAIRS")]
		public System.String CoveragePath2CAIRS { get; set; }
		#endregion
		#region EmergencyResponseLocationGUID: uniqueidentifier
		/// <summary>
		/// A nullable Guid like the other identifier columns. The long column name is repeated
		/// verbatim in both attributes of each twin, so a spelling change must be made in four
		/// places.
		/// </summary>
		[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
		[Unique.Utilities.DTO.Reflection.Column("EmergencyResponseLocationGUID")]
		public System.Nullable<System.Guid> EmergencyResponseLocationGUID { get; set; }
		#endregion
		#region EmergencyResponseLocationGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("EmergencyResponseLocationGUID_CAIRS")]
		public System.Nullable<System.Guid> EmergencyResponseLocationGUIDCAIRS { get; set; }
		#endregion
		#region SetButtonGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("SetButtonGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
		public System.Nullable<System.Guid> SetButtonGUID { get; set; }
		#endregion
		#region SetButtonGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("SetButtonGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SetButtonGUID_CAIRS")]
		public System.Nullable<System.Guid> SetButtonGUIDCAIRS { get; set; }
		#endregion
		#region SetGUID: uniqueidentifier
		/// <summary>
		/// SetGUID is a separate, nullable column alongside the non-nullable GUID column above; the
		/// two are not connected by any code here.
		/// </summary>
		[Unique.Lib.NPoco.Column("SetGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SetGUID")]
		public System.Nullable<System.Guid> SetGUID { get; set; }
		#endregion
		#region SetGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("SetGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SetGUID_CAIRS")]
		public System.Nullable<System.Guid> SetGUIDCAIRS { get; set; }
		#endregion
		#region Button_Number: tinyint
		/// <summary>
		/// tinyint maps to Byte?, so the property holds null or 0 through 255. Button_Number,
		/// Button_Type and Button_Channel all follow this same mapping, each with its own twin.
		/// </summary>
		[Unique.Lib.NPoco.Column("Button_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Button_Number")]
		public System.Nullable<System.Byte> ButtonNumber { get; set; }
		#endregion
		#region Button_Number_CAIRS: tinyint
		[Unique.Lib.NPoco.Column("Button_Number_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Button_Number_CAIRS")]
		public System.Nullable<System.Byte> ButtonNumberCAIRS { get; set; }
		#endregion
		#region Button_Type: tinyint
		[Unique.Lib.NPoco.Column("Button_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Button_Type")]
		public System.Nullable<System.Byte> ButtonType { get; set; }
		#endregion
		#region Button_Type_CAIRS: tinyint
		[Unique.Lib.NPoco.Column("Button_Type_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Button_Type_CAIRS")]
		public System.Nullable<System.Byte> ButtonTypeCAIRS { get; set; }
		#endregion
		#region Button_Channel: tinyint
		[Unique.Lib.NPoco.Column("Button_Channel")]
		[Unique.Utilities.DTO.Reflection.Column("Button_Channel")]
		public System.Nullable<System.Byte> ButtonChannel { get; set; }
		#endregion
		#region Button_Channel_CAIRS: tinyint
		[Unique.Lib.NPoco.Column("Button_Channel_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Button_Channel_CAIRS")]
		public System.Nullable<System.Byte> ButtonChannelCAIRS { get; set; }
		#endregion
		#region DirectoryLineGUID: uniqueidentifier
		/// <summary>
		/// DirectoryLineGUID, NumberPlanListingGUID, PrimaryDirectoryLineListingGUID and
		/// DirLinePropsGUID are four separate Guid? pairs. Further down,
		/// DirectoryLinePropertiesGUID is yet another distinct column despite its similar name, so
		/// the two must not be treated as one.
		/// </summary>
		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		[Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
		public System.Nullable<System.Guid> DirectoryLineGUID { get; set; }
		#endregion
		#region DirectoryLineGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("DirectoryLineGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID_CAIRS")]
		public System.Nullable<System.Guid> DirectoryLineGUIDCAIRS { get; set; }
		#endregion
		#region NumberPlanListingGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
		[Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
		public System.Nullable<System.Guid> NumberPlanListingGUID { get; set; }
		#endregion
		#region NumberPlanListingGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID_CAIRS")]
		public System.Nullable<System.Guid> NumberPlanListingGUIDCAIRS { get; set; }
		#endregion
		#region PrimaryDirectoryLineListingGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
		[Unique.Utilities.DTO.Reflection.Column("PrimaryDirectoryLineListingGUID")]
		public System.Nullable<System.Guid> PrimaryDirectoryLineListingGUID { get; set; }
		#endregion
		#region PrimaryDirectoryLineListingGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
		public System.Nullable<System.Guid> PrimaryDirectoryLineListingGUIDCAIRS { get; set; }
		#endregion
		#region DirLinePropsGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("DirLinePropsGUID")]
		[Unique.Utilities.DTO.Reflection.Column("DirLinePropsGUID")]
		public System.Nullable<System.Guid> DirLinePropsGUID { get; set; }
		#endregion
		#region DirLinePropsGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("DirLinePropsGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("DirLinePropsGUID_CAIRS")]
		public System.Nullable<System.Guid> DirLinePropsGUIDCAIRS { get; set; }
		#endregion
		#region Trouble_Priority: text
		/// <summary>
		/// Trouble_Priority is a separate text column from Trouble_Restoration_Priority above; each
		/// has its own twin.
		/// </summary>
		[Unique.Lib.NPoco.Column("Trouble_Priority")]
		[Unique.Utilities.DTO.Reflection.Column("Trouble_Priority")]
		public System.String TroublePriority { get; set; }
		#endregion
		#region Trouble_Priority_CAIRS: text
		[Unique.Lib.NPoco.Column("Trouble_Priority_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Trouble_Priority_CAIRS")]
		public System.String TroublePriorityCAIRS { get; set; }
		#endregion
		#region Yearly_Audit_Date: datetime
		/// <summary>
		/// datetime maps to DateTime?, with null meaning the column held no value. A datetime
		/// column stores no time-zone offset, so whether a value is local or universal time has to
		/// be agreed by the code that writes and reads it.
		/// </summary>
		[Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Yearly_Audit_Date")]
		public System.Nullable<System.DateTime> YearlyAuditDate { get; set; }
		#endregion
		#region Yearly_Audit_Date_CAIRS: datetime
		[Unique.Lib.NPoco.Column("Yearly_Audit_Date_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Yearly_Audit_Date_CAIRS")]
		public System.Nullable<System.DateTime> YearlyAuditDateCAIRS { get; set; }
		#endregion
		#region Install_Date: datetime
		/// <summary>
		/// Install_Date follows the same DateTime? mapping as Yearly_Audit_Date. Comparing the pair
		/// with == is true only when both are null, or both hold the same ticks.
		/// </summary>
		[Unique.Lib.NPoco.Column("Install_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Install_Date")]
		public System.Nullable<System.DateTime> InstallDate { get; set; }
		#endregion
		#region Install_Date_CAIRS: datetime
		[Unique.Lib.NPoco.Column("Install_Date_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Install_Date_CAIRS")]
		public System.Nullable<System.DateTime> InstallDateCAIRS { get; set; }
		#endregion
		#region Personnel: text
		[Unique.Lib.NPoco.Column("Personnel")]
		[Unique.Utilities.DTO.Reflection.Column("Personnel")]
		public System.String Personnel { get; set; }
		#endregion
		#region Personnel_CAIRS: text
		[Unique.Lib.NPoco.Column("Personnel_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Personnel_CAIRS")]
		public System.String PersonnelCAIRS { get; set; }
		#endregion
		#region Job_Description: text
		[Unique.Lib.NPoco.Column("Job_Description")]
		[Unique.Utilities.DTO.Reflection.Column("Job_Description")]
		public System.String JobDescription { get; set; }
		#endregion
		#region Job_Description_CAIRS: text
		[Unique.Lib.NPoco.Column("Job_Description_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Job_Description_CAIRS")]
		public System.String JobDescriptionCAIRS { get; set; }
		#endregion
		#region Office_Symbol: text
		[Unique.Lib.NPoco.Column("Office_Symbol")]
		[Unique.Utilities.DTO.Reflection.Column("Office_Symbol")]
		public System.String OfficeSymbol { get; set; }
		#endregion
		#region Office_Symbol_CAIRS: text
		[Unique.Lib.NPoco.Column("Office_Symbol_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Office_Symbol_CAIRS")]
		public System.String OfficeSymbolCAIRS { get; set; }
		#endregion
		#region Contact_Phone_Number: text
		/// <summary>
		/// The contact number is kept as text, so leading zeros and punctuation survive and no
		/// numeric conversion takes place.
		/// </summary>
		[Unique.Lib.NPoco.Column("Contact_Phone_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
		public System.String ContactPhoneNumber { get; set; }
		#endregion
		#region Contact_Phone_Number_CAIRS: text
		[Unique.Lib.NPoco.Column("Contact_Phone_Number_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number_CAIRS")]
		public System.String ContactPhoneNumberCAIRS { get; set; }
		#endregion
		#region Key_Word: text
		[Unique.Lib.NPoco.Column("Key_Word")]
		[Unique.Utilities.DTO.Reflection.Column("Key_Word")]
		public System.String KeyWord { get; set; }
		#endregion
		#region Key_Word_CAIRS: text
		[Unique.Lib.NPoco.Column("Key_Word_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Key_Word_CAIRS")]
		public System.String KeyWordCAIRS { get; set; }
		#endregion
		#region Public_Display_Name: text
		/// <summary>
		/// Public, Private and Long display names are three independent text pairs. The class
		/// neither derives one from another nor truncates any of them.
		/// </summary>
		[Unique.Lib.NPoco.Column("Public_Display_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Public_Display_Name")]
		public System.String PublicDisplayName { get; set; }
		#endregion
		#region Public_Display_Name_CAIRS: text
		[Unique.Lib.NPoco.Column("Public_Display_Name_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Public_Display_Name_CAIRS")]
		public System.String PublicDisplayNameCAIRS { get; set; }
		#endregion
		#region Private_Display_Name: text
		[Unique.Lib.NPoco.Column("Private_Display_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Private_Display_Name")]
		public System.String PrivateDisplayName { get; set; }
		#endregion
		#region Private_Display_Name_CAIRS: text
		[Unique.Lib.NPoco.Column("Private_Display_Name_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Private_Display_Name_CAIRS")]
		public System.String PrivateDisplayNameCAIRS { get; set; }
		#endregion
		#region Long_Display_Name: text
		[Unique.Lib.NPoco.Column("Long_Display_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Long_Display_Name")]
		public System.String LongDisplayName { get; set; }
		#endregion
		#region Long_Display_Name_CAIRS: text
		[Unique.Lib.NPoco.Column("Long_Display_Name_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Long_Display_Name_CAIRS")]
		public System.String LongDisplayNameCAIRS { get; set; }
		#endregion
		#region Publishing: tinyint
		/// <summary>
		/// tinyint maps to Byte?. The property holds a small number rather than a flag, so any
		/// value from 0 to 255, or null, can appear.
		/// </summary>
		[Unique.Lib.NPoco.Column("Publishing")]
		[Unique.Utilities.DTO.Reflection.Column("Publishing")]
		public System.Nullable<System.Byte> Publishing { get; set; }
		#endregion
		#region Publishing_CAIRS: tinyint
		[Unique.Lib.NPoco.Column("Publishing_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Publishing_CAIRS")]
		public System.Nullable<System.Byte> PublishingCAIRS { get; set; }
		#endregion
		#region Alt_Number: text
		[Unique.Lib.NPoco.Column("Alt_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Alt_Number")]
		public System.String AltNumber { get; set; }
		#endregion
		#region Alt_Number_CAIRS: text
		[Unique.Lib.NPoco.Column("Alt_Number_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Alt_Number_CAIRS")]
		public System.String AltNumberCAIRS { get; set; }
		#endregion
		#region Directory_Misc_1: text
		/// <summary>
		/// Directory_Misc_1 to Directory_Misc_10 are ten pairs, twenty string properties in all.
		/// Together with Set_Misc (twenty pairs) and Connectivity_Misc (three pairs), they form
		/// three separate numbered series that share no numbering.
		/// </summary>
		[Unique.Lib.NPoco.Column("Directory_Misc_1")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1")]
		public System.String DirectoryMisc1 { get; set; }
		#endregion
		#region Directory_Misc_1_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_1_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1_CAIRS")]
		public System.String DirectoryMisc1CAIRS { get; set; }
		#endregion
		#region Directory_Misc_2: text
		[Unique.Lib.NPoco.Column("Directory_Misc_2")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2")]
		public System.String DirectoryMisc2 { get; set; }
		#endregion
		#region Directory_Misc_2_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_2_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2_CAIRS")]
		public System.String DirectoryMisc2CAIRS { get; set; }
		#endregion
		#region Directory_Misc_3: text
		[Unique.Lib.NPoco.Column("Directory_Misc_3")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3")]
		public System.String DirectoryMisc3 { get; set; }
		#endregion
		#region Directory_Misc_3_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_3_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3_CAIRS")]
		public System.String DirectoryMisc3CAIRS { get; set; }
		#endregion
		#region Directory_Misc_4: text
		[Unique.Lib.NPoco.Column("Directory_Misc_4")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4")]
		public System.String DirectoryMisc4 { get; set; }
		#endregion
		#region Directory_Misc_4_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_4_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4_CAIRS")]
		public System.String DirectoryMisc4CAIRS { get; set; }
		#endregion
		#region Directory_Misc_5: text
		[Unique.Lib.NPoco.Column("Directory_Misc_5")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5")]
		public System.String DirectoryMisc5 { get; set; }
		#endregion
		#region Directory_Misc_5_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_5_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5_CAIRS")]
		public System.String DirectoryMisc5CAIRS { get; set; }
		#endregion
		#region Directory_Misc_6: text
		[Unique.Lib.NPoco.Column("Directory_Misc_6")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_6")]
		public System.String DirectoryMisc6 { get; set; }
		#endregion
		#region Directory_Misc_6_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_6_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_6_CAIRS")]
		public System.String DirectoryMisc6CAIRS { get; set; }
		#endregion
		#region Directory_Misc_7: text
		[Unique.Lib.NPoco.Column("Directory_Misc_7")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_7")]
		public System.String DirectoryMisc7 { get; set; }
		#endregion
		#region Directory_Misc_7_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_7_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_7_CAIRS")]
		public System.String DirectoryMisc7CAIRS { get; set; }
		#endregion
		#region Directory_Misc_8: text
		[Unique.Lib.NPoco.Column("Directory_Misc_8")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_8")]
		public System.String DirectoryMisc8 { get; set; }
		#endregion
		#region Directory_Misc_8_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_8_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_8_CAIRS")]
		public System.String DirectoryMisc8CAIRS { get; set; }
		#endregion
		#region Directory_Misc_9: text
		[Unique.Lib.NPoco.Column("Directory_Misc_9")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_9")]
		public System.String DirectoryMisc9 { get; set; }
		#endregion
		#region Directory_Misc_9_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_9_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_9_CAIRS")]
		public System.String DirectoryMisc9CAIRS { get; set; }
		#endregion
		#region Directory_Misc_10: text
		/// <summary>
		/// Directory_Misc_10 is the last of its series. As with Set_Misc, the numbers are not
		/// zero-padded, so a plain string sort does not follow numeric order.
		/// </summary>
		[Unique.Lib.NPoco.Column("Directory_Misc_10")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_10")]
		public System.String DirectoryMisc10 { get; set; }
		#endregion
		#region Directory_Misc_10_CAIRS: text
		[Unique.Lib.NPoco.Column("Directory_Misc_10_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_10_CAIRS")]
		public System.String DirectoryMisc10CAIRS { get; set; }
		#endregion
		#region Call_Appearance_Number: tinyint
		/// <summary>
		/// Byte? again: null, or 0 to 255.
		/// </summary>
		[Unique.Lib.NPoco.Column("Call_Appearance_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Call_Appearance_Number")]
		public System.Nullable<System.Byte> CallAppearanceNumber { get; set; }
		#endregion
		#region Call_Appearance_Number_CAIRS: tinyint
		[Unique.Lib.NPoco.Column("Call_Appearance_Number_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Call_Appearance_Number_CAIRS")]
		public System.Nullable<System.Byte> CallAppearanceNumberCAIRS { get; set; }
		#endregion
		#region Active_Or_Suspended: tinyint
		/// <summary>
		/// Although the name suggests two states, the column is tinyint mapped to Byte?, not bit.
		/// It can therefore hold null or any value from 0 to 255, and code reading it should not
		/// assume only two values.
		/// </summary>
		[Unique.Lib.NPoco.Column("Active_Or_Suspended")]
		[Unique.Utilities.DTO.Reflection.Column("Active_Or_Suspended")]
		public System.Nullable<System.Byte> ActiveOrSuspended { get; set; }
		#endregion
		#region Active_Or_Suspended_CAIRS: tinyint
		[Unique.Lib.NPoco.Column("Active_Or_Suspended_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Active_Or_Suspended_CAIRS")]
		public System.Nullable<System.Byte> ActiveOrSuspendedCAIRS { get; set; }
		#endregion
		#region DirectoryLinePropertiesGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID")]
		[Unique.Utilities.DTO.Reflection.Column("DirectoryLinePropertiesGUID")]
		public System.Nullable<System.Guid> DirectoryLinePropertiesGUID { get; set; }
		#endregion
		#region DirectoryLinePropertiesGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("DirectoryLinePropertiesGUID_CAIRS")]
		public System.Nullable<System.Guid> DirectoryLinePropertiesGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfServiceGUID: uniqueidentifier
		/// <summary>
		/// Class of service and class of restriction each come in three forms (plain, Data and
		/// Voice). That makes six Guid? pairs, twelve properties in all, with no link enforced
		/// between the plain and typed forms.
		/// </summary>
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID")]
		public System.Nullable<System.Guid> ClassOfServiceGUID { get; set; }
		#endregion
		#region ClassOfServiceGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfServiceGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfServiceDataGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceDataGUID")]
		public System.Nullable<System.Guid> ClassOfServiceDataGUID { get; set; }
		#endregion
		#region ClassOfServiceDataGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceDataGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfServiceDataGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfServiceVoiceGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceVoiceGUID")]
		public System.Nullable<System.Guid> ClassOfServiceVoiceGUID { get; set; }
		#endregion
		#region ClassOfServiceVoiceGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceVoiceGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfServiceVoiceGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfRestrictionGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID")]
		public System.Nullable<System.Guid> ClassOfRestrictionGUID { get; set; }
		#endregion
		#region ClassOfRestrictionGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfRestrictionGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfRestrictionDataGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionDataGUID")]
		public System.Nullable<System.Guid> ClassOfRestrictionDataGUID { get; set; }
		#endregion
		#region ClassOfRestrictionDataGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionDataGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfRestrictionDataGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfRestrictionVoiceGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionVoiceGUID")]
		public System.Nullable<System.Guid> ClassOfRestrictionVoiceGUID { get; set; }
		#endregion
		#region ClassOfRestrictionVoiceGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfRestrictionVoiceGUIDCAIRS { get; set; }
		#endregion
		#region SwitchSpeedDialGroup1GUID: uniqueidentifier
		/// <summary>
		/// SwitchSpeedDialGroup1GUID and SwitchSpeedDialGroup2GUID are two numbered Guid? pairs.
		/// Nothing here requires group 1 to be set before group 2.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup1GUID")]
		public System.Nullable<System.Guid> SwitchSpeedDialGroup1GUID { get; set; }
		#endregion
		#region SwitchSpeedDialGroup1GUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
		public System.Nullable<System.Guid> SwitchSpeedDialGroup1GUIDCAIRS { get; set; }
		#endregion
		#region SwitchSpeedDialGroup2GUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup2GUID")]
		public System.Nullable<System.Guid> SwitchSpeedDialGroup2GUID { get; set; }
		#endregion
		#region SwitchSpeedDialGroup2GUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
		public System.Nullable<System.Guid> SwitchSpeedDialGroup2GUIDCAIRS { get; set; }
		#endregion
		#region Customer_Group: text
		[Unique.Lib.NPoco.Column("Customer_Group")]
		[Unique.Utilities.DTO.Reflection.Column("Customer_Group")]
		public System.String CustomerGroup { get; set; }
		#endregion
		#region Customer_Group_CAIRS: text
		[Unique.Lib.NPoco.Column("Customer_Group_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Customer_Group_CAIRS")]
		public System.String CustomerGroupCAIRS { get; set; }
		#endregion
		#region Customer_SubGroup: text
		[Unique.Lib.NPoco.Column("Customer_SubGroup")]
		[Unique.Utilities.DTO.Reflection.Column("Customer_SubGroup")]
		public System.String CustomerSubGroup { get; set; }
		#endregion
		#region Customer_SubGroup_CAIRS: text
		[Unique.Lib.NPoco.Column("Customer_SubGroup_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Customer_SubGroup_CAIRS")]
		public System.String CustomerSubGroupCAIRS { get; set; }
		#endregion
		#region CXGRP: text
		/// <summary>
		/// When a column name is all capitals, the twin property joins the parts with no separator,
		/// for example CXGRP_CAIRS becomes CXGRPCAIRS. The boundary is visible only in the
		/// attribute string.
		/// </summary>
		[Unique.Lib.NPoco.Column("CXGRP")]
		[Unique.Utilities.DTO.Reflection.Column("CXGRP")]
		public System.String CXGRP { get; set; }
		#endregion
		#region CXGRP_CAIRS: text
		[Unique.Lib.NPoco.Column("CXGRP_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("CXGRP_CAIRS")]
		public System.String CXGRPCAIRS { get; set; }
		#endregion
		#region RAX: int
		/// <summary>
		/// The int column maps to Int32?. Unlike the tinyint columns, values above 255 and negative
		/// values are valid here.
		/// </summary>
		[Unique.Lib.NPoco.Column("RAX")]
		[Unique.Utilities.DTO.Reflection.Column("RAX")]
		public System.Nullable<System.Int32> RAX { get; set; }
		#endregion
		#region RAX_CAIRS: int
		[Unique.Lib.NPoco.Column("RAX_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("RAX_CAIRS")]
		public System.Nullable<System.Int32> RAXCAIRS { get; set; }
		#endregion
		#region Ring_Type: text
		[Unique.Lib.NPoco.Column("Ring_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Ring_Type")]
		public System.String RingType { get; set; }
		#endregion
		#region Ring_Type_CAIRS: text
		[Unique.Lib.NPoco.Column("Ring_Type_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Ring_Type_CAIRS")]
		public System.String RingTypeCAIRS { get; set; }
		#endregion
		#region Password: text
		/// <summary>
		/// Like every other string here, Password and its twin are ordinary auto-properties.
		/// Serializable includes their backing fields in serialized output, and Copy carries them
		/// into the copy.
		/// </summary>
		[Unique.Lib.NPoco.Column("Password")]
		[Unique.Utilities.DTO.Reflection.Column("Password")]
		public System.String Password { get; set; }
		#endregion
		#region Password_CAIRS: text
		[Unique.Lib.NPoco.Column("Password_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Password_CAIRS")]
		public System.String PasswordCAIRS { get; set; }
		#endregion
		#region Profile: text
		[Unique.Lib.NPoco.Column("Profile")]
		[Unique.Utilities.DTO.Reflection.Column("Profile")]
		public System.String Profile { get; set; }
		#endregion
		#region Profile_CAIRS: text
		[Unique.Lib.NPoco.Column("Profile_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Profile_CAIRS")]
		public System.String ProfileCAIRS { get; set; }
		#endregion
		#region FeaturePackageGUID: uniqueidentifier
		/// <summary>
		/// FeaturePackageGUID is a Guid? pair, separate from the text column SIP_Package further
		/// down.
		/// </summary>
		[Unique.Lib.NPoco.Column("FeaturePackageGUID")]
		[Unique.Utilities.DTO.Reflection.Column("FeaturePackageGUID")]
		public System.Nullable<System.Guid> FeaturePackageGUID { get; set; }
		#endregion
		#region FeaturePackageGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("FeaturePackageGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("FeaturePackageGUID_CAIRS")]
		public System.Nullable<System.Guid> FeaturePackageGUIDCAIRS { get; set; }
		#endregion
		#region ILNATT: text
		[Unique.Lib.NPoco.Column("ILNATT")]
		[Unique.Utilities.DTO.Reflection.Column("ILNATT")]
		public System.String ILNATT { get; set; }
		#endregion
		#region ILNATT_CAIRS: text
		[Unique.Lib.NPoco.Column("ILNATT_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("ILNATT_CAIRS")]
		public System.String ILNATTCAIRS { get; set; }
		#endregion
		#region Zone: text
		[Unique.Lib.NPoco.Column("Zone")]
		[Unique.Utilities.DTO.Reflection.Column("Zone")]
		public System.String Zone { get; set; }
		#endregion
		#region Zone_CAIRS: text
		[Unique.Lib.NPoco.Column("Zone_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Zone_CAIRS")]
		public System.String ZoneCAIRS { get; set; }
		#endregion
		#region Key_Dial_Tone_Feature: text
		[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature")]
		[Unique.Utilities.DTO.Reflection.Column("Key_Dial_Tone_Feature")]
		public System.String KeyDialToneFeature { get; set; }
		#endregion
		#region Key_Dial_Tone_Feature_CAIRS: text
		[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Key_Dial_Tone_Feature_CAIRS")]
		public System.String KeyDialToneFeatureCAIRS { get; set; }
		#endregion
		#region COSNameGUID: uniqueidentifier
		/// <summary>
		/// COSNameGUID and CORNameGUID are nullable Guid pairs, separate from the ClassOfService
		/// and ClassOfRestriction columns above; no code here keeps them in step.
		/// </summary>
		[Unique.Lib.NPoco.Column("COSNameGUID")]
		[Unique.Utilities.DTO.Reflection.Column("COSNameGUID")]
		public System.Nullable<System.Guid> COSNameGUID { get; set; }
		#endregion
		#region COSNameGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("COSNameGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("COSNameGUID_CAIRS")]
		public System.Nullable<System.Guid> COSNameGUIDCAIRS { get; set; }
		#endregion
		#region CORNameGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("CORNameGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CORNameGUID")]
		public System.Nullable<System.Guid> CORNameGUID { get; set; }
		#endregion
		#region CORNameGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("CORNameGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("CORNameGUID_CAIRS")]
		public System.Nullable<System.Guid> CORNameGUIDCAIRS { get; set; }
		#endregion
		#region Hunt: text
		[Unique.Lib.NPoco.Column("Hunt")]
		[Unique.Utilities.DTO.Reflection.Column("Hunt")]
		public System.String Hunt { get; set; }
		#endregion
		#region Hunt_CAIRS: text
		[Unique.Lib.NPoco.Column("Hunt_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Hunt_CAIRS")]
		public System.String HuntCAIRS { get; set; }
		#endregion
		#region SIP_Client_Type: text
		/// <summary>
		/// SIP_Client_Type through SIP_Group_Type make eleven text pairs. Their property names keep
		/// the capital SIP prefix and join the rest, for example SIP_EP_Name becomes SIPEPName and
		/// its twin SIPEPNameCAIRS.
		/// </summary>
		[Unique.Lib.NPoco.Column("SIP_Client_Type")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Client_Type")]
		public System.String SIPClientType { get; set; }
		#endregion
		#region SIP_Client_Type_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_Client_Type_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Client_Type_CAIRS")]
		public System.String SIPClientTypeCAIRS { get; set; }
		#endregion
		#region SIP_EP_Name: text
		[Unique.Lib.NPoco.Column("SIP_EP_Name")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_EP_Name")]
		public System.String SIPEPName { get; set; }
		#endregion
		#region SIP_EP_Name_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_EP_Name_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_EP_Name_CAIRS")]
		public System.String SIPEPNameCAIRS { get; set; }
		#endregion
		#region SIP_VMG_Name: text
		[Unique.Lib.NPoco.Column("SIP_VMG_Name")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_VMG_Name")]
		public System.String SIPVMGName { get; set; }
		#endregion
		#region SIP_VMG_Name_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_VMG_Name_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_VMG_Name_CAIRS")]
		public System.String SIPVMGNameCAIRS { get; set; }
		#endregion
		#region SIP_DN: text
		[Unique.Lib.NPoco.Column("SIP_DN")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_DN")]
		public System.String SIPDN { get; set; }
		#endregion
		#region SIP_DN_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_DN_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_DN_CAIRS")]
		public System.String SIPDNCAIRS { get; set; }
		#endregion
		#region SIP_Time_Zone: text
		[Unique.Lib.NPoco.Column("SIP_Time_Zone")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Time_Zone")]
		public System.String SIPTimeZone { get; set; }
		#endregion
		#region SIP_Time_Zone_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_Time_Zone_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Time_Zone_CAIRS")]
		public System.String SIPTimeZoneCAIRS { get; set; }
		#endregion
		#region SIP_Location: text
		[Unique.Lib.NPoco.Column("SIP_Location")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Location")]
		public System.String SIPLocation { get; set; }
		#endregion
		#region SIP_Location_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_Location_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Location_CAIRS")]
		public System.String SIPLocationCAIRS { get; set; }
		#endregion
		#region SIP_Package: text
		[Unique.Lib.NPoco.Column("SIP_Package")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Package")]
		public System.String SIPPackage { get; set; }
		#endregion
		#region SIP_Package_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_Package_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Package_CAIRS")]
		public System.String SIPPackageCAIRS { get; set; }
		#endregion
		#region SIP_URI: text
		/// <summary>
		/// Held as a plain string, not System.Uri, so no parsing or validation happens when it is
		/// set or copied.
		/// </summary>
		[Unique.Lib.NPoco.Column("SIP_URI")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_URI")]
		public System.String SIPURI { get; set; }
		#endregion
		#region SIP_URI_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_URI_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_URI_CAIRS")]
		public System.String SIPURICAIRS { get; set; }
		#endregion
		#region SIP_Sub_Domain: text
		[Unique.Lib.NPoco.Column("SIP_Sub_Domain")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Sub_Domain")]
		public System.String SIPSubDomain { get; set; }
		#endregion
		#region SIP_Sub_Domain_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_Sub_Domain_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Sub_Domain_CAIRS")]
		public System.String SIPSubDomainCAIRS { get; set; }
		#endregion
		#region SIP_Group_DN: text
		[Unique.Lib.NPoco.Column("SIP_Group_DN")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Group_DN")]
		public System.String SIPGroupDN { get; set; }
		#endregion
		#region SIP_Group_DN_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_Group_DN_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Group_DN_CAIRS")]
		public System.String SIPGroupDNCAIRS { get; set; }
		#endregion
		#region SIP_Group_Type: text
		[Unique.Lib.NPoco.Column("SIP_Group_Type")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Group_Type")]
		public System.String SIPGroupType { get; set; }
		#endregion
		#region SIP_Group_Type_CAIRS: text
		[Unique.Lib.NPoco.Column("SIP_Group_Type_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("SIP_Group_Type_CAIRS")]
		public System.String SIPGroupTypeCAIRS { get; set; }
		#endregion
		#region CICM_User: text
		[Unique.Lib.NPoco.Column("CICM_User")]
		[Unique.Utilities.DTO.Reflection.Column("CICM_User")]
		public System.String CICMUser { get; set; }
		#endregion
		#region CICM_User_CAIRS: text
		[Unique.Lib.NPoco.Column("CICM_User_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("CICM_User_CAIRS")]
		public System.String CICMUserCAIRS { get; set; }
		#endregion
		#region Enterprise: text
		[Unique.Lib.NPoco.Column("Enterprise")]
		[Unique.Utilities.DTO.Reflection.Column("Enterprise")]
		public System.String Enterprise { get; set; }
		#endregion
		#region Enterprise_CAIRS: text
		[Unique.Lib.NPoco.Column("Enterprise_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Enterprise_CAIRS")]
		public System.String EnterpriseCAIRS { get; set; }
		#endregion
		#region LineClassCodeGUID: uniqueidentifier
		/// <summary>
		/// LineClassCodeGUID and DataLineClassCodeGUID are two independent Guid? pairs, with no
		/// rule here tying one to the other.
		/// </summary>
		[Unique.Lib.NPoco.Column("LineClassCodeGUID")]
		[Unique.Utilities.DTO.Reflection.Column("LineClassCodeGUID")]
		public System.Nullable<System.Guid> LineClassCodeGUID { get; set; }
		#endregion
		#region LineClassCodeGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("LineClassCodeGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("LineClassCodeGUID_CAIRS")]
		public System.Nullable<System.Guid> LineClassCodeGUIDCAIRS { get; set; }
		#endregion
		#region DataLineClassCodeGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("DataLineClassCodeGUID")]
		[Unique.Utilities.DTO.Reflection.Column("DataLineClassCodeGUID")]
		public System.Nullable<System.Guid> DataLineClassCodeGUID { get; set; }
		#endregion
		#region DataLineClassCodeGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("DataLineClassCodeGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("DataLineClassCodeGUID_CAIRS")]
		public System.Nullable<System.Guid> DataLineClassCodeGUIDCAIRS { get; set; }
		#endregion
		#region Switch_Hunt_Group: text
		[Unique.Lib.NPoco.Column("Switch_Hunt_Group")]
		[Unique.Utilities.DTO.Reflection.Column("Switch_Hunt_Group")]
		public System.String SwitchHuntGroup { get; set; }
		#endregion
		#region Switch_Hunt_Group_CAIRS: text
		[Unique.Lib.NPoco.Column("Switch_Hunt_Group_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Switch_Hunt_Group_CAIRS")]
		public System.String SwitchHuntGroupCAIRS { get; set; }
		#endregion
		#region LHK: text
		/// <summary>
		/// Among the short all-capital columns, LHK, FDN, DES, LNRS, LPK and AST are text, while
		/// RCO and IAPG are tinyint mapped to Byte?. The type of each follows its region label, not
		/// the look of its name.
		/// </summary>
		[Unique.Lib.NPoco.Column("LHK")]
		[Unique.Utilities.DTO.Reflection.Column("LHK")]
		public System.String LHK { get; set; }
		#endregion
		#region LHK_CAIRS: text
		[Unique.Lib.NPoco.Column("LHK_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("LHK_CAIRS")]
		public System.String LHKCAIRS { get; set; }
		#endregion
		#region FDN: text
		[Unique.Lib.NPoco.Column("FDN")]
		[Unique.Utilities.DTO.Reflection.Column("FDN")]
		public System.String FDN { get; set; }
		#endregion
		#region FDN_CAIRS: text
		[Unique.Lib.NPoco.Column("FDN_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("FDN_CAIRS")]
		public System.String FDNCAIRS { get; set; }
		#endregion
		#region DES: text
		[Unique.Lib.NPoco.Column("DES")]
		[Unique.Utilities.DTO.Reflection.Column("DES")]
		public System.String DES { get; set; }
		#endregion
		#region DES_CAIRS: text
		[Unique.Lib.NPoco.Column("DES_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("DES_CAIRS")]
		public System.String DESCAIRS { get; set; }
		#endregion
		#region LNRS: text
		[Unique.Lib.NPoco.Column("LNRS")]
		[Unique.Utilities.DTO.Reflection.Column("LNRS")]
		public System.String LNRS { get; set; }
		#endregion
		#region LNRS_CAIRS: text
		[Unique.Lib.NPoco.Column("LNRS_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("LNRS_CAIRS")]
		public System.String LNRSCAIRS { get; set; }
		#endregion
		#region LPK: text
		[Unique.Lib.NPoco.Column("LPK")]
		[Unique.Utilities.DTO.Reflection.Column("LPK")]
		public System.String LPK { get; set; }
		#endregion
		#region LPK_CAIRS: text
		[Unique.Lib.NPoco.Column("LPK_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("LPK_CAIRS")]
		public System.String LPKCAIRS { get; set; }
		#endregion
		#region RCO: tinyint
		/// <summary>
		/// One of the two tinyint columns in this run, so the property holds null or 0 to 255, not
		/// a string.
		/// </summary>
		[Unique.Lib.NPoco.Column("RCO")]
		[Unique.Utilities.DTO.Reflection.Column("RCO")]
		public System.Nullable<System.Byte> RCO { get; set; }
		#endregion
		#region RCO_CAIRS: tinyint
		[Unique.Lib.NPoco.Column("RCO_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("RCO_CAIRS")]
		public System.Nullable<System.Byte> RCOCAIRS { get; set; }
		#endregion
		#region AST: text
		[Unique.Lib.NPoco.Column("AST")]
		[Unique.Utilities.DTO.Reflection.Column("AST")]
		public System.String AST { get; set; }
		#endregion
		#region AST_CAIRS: text
		[Unique.Lib.NPoco.Column("AST_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("AST_CAIRS")]
		public System.String ASTCAIRS { get; set; }
		#endregion
		#region IAPG: tinyint
		/// <summary>
		/// Byte? like RCO. A value read here is a number, so comparing it to text needs an explicit
		/// conversion.
		/// </summary>
		[Unique.Lib.NPoco.Column("IAPG")]
		[Unique.Utilities.DTO.Reflection.Column("IAPG")]
		public System.Nullable<System.Byte> IAPG { get; set; }
		#endregion
		#region IAPG_CAIRS: tinyint
		[Unique.Lib.NPoco.Column("IAPG_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("IAPG_CAIRS")]
		public System.Nullable<System.Byte> IAPGCAIRS { get; set; }
		#endregion
		#region VoiceMail: text
		[Unique.Lib.NPoco.Column("VoiceMail")]
		[Unique.Utilities.DTO.Reflection.Column("VoiceMail")]
		public System.String VoiceMail { get; set; }
		#endregion
		#region VoiceMail_CAIRS: text
		[Unique.Lib.NPoco.Column("VoiceMail_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("VoiceMail_CAIRS")]
		public System.String VoiceMailCAIRS { get; set; }
		#endregion
		#region CallPickUpGroupMemberGUID: uniqueidentifier
		/// <summary>
		/// The call pick-up member and group identifiers are two separate Guid? pairs. The class
		/// does not check that a member GUID is set only when a group GUID is.
		/// </summary>
		[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupMemberGUID")]
		public System.Nullable<System.Guid> CallPickUpGroupMemberGUID { get; set; }
		#endregion
		#region CallPickUpGroupMemberGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupMemberGUID_CAIRS")]
		public System.Nullable<System.Guid> CallPickUpGroupMemberGUIDCAIRS { get; set; }
		#endregion
		#region CallPickUpGroupGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupGUID")]
		public System.Nullable<System.Guid> CallPickUpGroupGUID { get; set; }
		#endregion
		#region CallPickUpGroupGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("CallPickUpGroupGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> CallPickUpGroupGUIDCAIRS { get; set; }
		#endregion
		#region CPU_Options: text
		/// <summary>
		/// CPU_Options and the later Options column are distinct text pairs, so a change to one
		/// does not reach the other.
		/// </summary>
		[Unique.Lib.NPoco.Column("CPU_Options")]
		[Unique.Utilities.DTO.Reflection.Column("CPU_Options")]
		public System.String CPUOptions { get; set; }
		#endregion
		#region CPU_Options_CAIRS: text
		[Unique.Lib.NPoco.Column("CPU_Options_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("CPU_Options_CAIRS")]
		public System.String CPUOptionsCAIRS { get; set; }
		#endregion
		#region IntercomGroupMemberGUID: uniqueidentifier
		/// <summary>
		/// Intercom member and group identifiers mirror the call pick-up pair above: two
		/// independent Guid? pairs, followed by a text Intercom_Address pair.
		/// </summary>
		[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("IntercomGroupMemberGUID")]
		public System.Nullable<System.Guid> IntercomGroupMemberGUID { get; set; }
		#endregion
		#region IntercomGroupMemberGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("IntercomGroupMemberGUID_CAIRS")]
		public System.Nullable<System.Guid> IntercomGroupMemberGUIDCAIRS { get; set; }
		#endregion
		#region IntercomGroupGUID: uniqueidentifier
		[Unique.Lib.NPoco.Column("IntercomGroupGUID")]
		[Unique.Utilities.DTO.Reflection.Column("IntercomGroupGUID")]
		public System.Nullable<System.Guid> IntercomGroupGUID { get; set; }
		#endregion
		#region IntercomGroupGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("IntercomGroupGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("IntercomGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> IntercomGroupGUIDCAIRS { get; set; }
		#endregion
		#region Intercom_Address: text
		[Unique.Lib.NPoco.Column("Intercom_Address")]
		[Unique.Utilities.DTO.Reflection.Column("Intercom_Address")]
		public System.String IntercomAddress { get; set; }
		#endregion
		#region Intercom_Address_CAIRS: text
		[Unique.Lib.NPoco.Column("Intercom_Address_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Intercom_Address_CAIRS")]
		public System.String IntercomAddressCAIRS { get; set; }
		#endregion
		#region AcdGroupGUID: uniqueidentifier
		/// <summary>
		/// Guid? pair. The column spells the prefix Acd in mixed case, and the attribute strings
		/// must keep that spelling.
		/// </summary>
		[Unique.Lib.NPoco.Column("AcdGroupGUID")]
		[Unique.Utilities.DTO.Reflection.Column("AcdGroupGUID")]
		public System.Nullable<System.Guid> AcdGroupGUID { get; set; }
		#endregion
		#region AcdGroupGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("AcdGroupGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("AcdGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> AcdGroupGUIDCAIRS { get; set; }
		#endregion
		#region Options: text
		[Unique.Lib.NPoco.Column("Options")]
		[Unique.Utilities.DTO.Reflection.Column("Options")]
		public System.String Options { get; set; }
		#endregion
		#region Options_CAIRS: text
		[Unique.Lib.NPoco.Column("Options_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Options_CAIRS")]
		public System.String OptionsCAIRS { get; set; }
		#endregion
		#region LCC: text
		[Unique.Lib.NPoco.Column("LCC")]
		[Unique.Utilities.DTO.Reflection.Column("LCC")]
		public System.String LCC { get; set; }
		#endregion
		#region LCC_CAIRS: text
		[Unique.Lib.NPoco.Column("LCC_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("LCC_CAIRS")]
		public System.String LCCCAIRS { get; set; }
		#endregion
		#region Expansion_Module: uniqueidentifier
		/// <summary>
		/// Although its name has no GUID suffix, the region label and type show Expansion_Module is
		/// a uniqueidentifier read as Guid?. Assigning a number or text to it will not compile.
		/// </summary>
		[Unique.Lib.NPoco.Column("Expansion_Module")]
		[Unique.Utilities.DTO.Reflection.Column("Expansion_Module")]
		public System.Nullable<System.Guid> ExpansionModule { get; set; }
		#endregion
		#region Expansion_Module_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("Expansion_Module_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Expansion_Module_CAIRS")]
		public System.Nullable<System.Guid> ExpansionModuleCAIRS { get; set; }
		#endregion
		#region Expansion_Module_Count: int
		/// <summary>
		/// The count is Int32?, so null and 0 are distinct. The class does not check that the count
		/// agrees with whether ExpansionModule is set.
		/// </summary>
		[Unique.Lib.NPoco.Column("Expansion_Module_Count")]
		[Unique.Utilities.DTO.Reflection.Column("Expansion_Module_Count")]
		public System.Nullable<System.Int32> ExpansionModuleCount { get; set; }
		#endregion
		#region Expansion_Module_Count_CAIRS: int
		[Unique.Lib.NPoco.Column("Expansion_Module_Count_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Expansion_Module_Count_CAIRS")]
		public System.Nullable<System.Int32> ExpansionModuleCountCAIRS { get; set; }
		#endregion
		#region BuildingGUID: uniqueidentifier
		/// <summary>
		/// BuildingGUID is a Guid? pair, while Floor, Room and Jack that follow are text pairs. A
		/// numeric floor or room therefore arrives as a string.
		/// </summary>
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
		public System.Nullable<System.Guid> BuildingGUID { get; set; }
		#endregion
		#region BuildingGUID_CAIRS: uniqueidentifier
		[Unique.Lib.NPoco.Column("BuildingGUID_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("BuildingGUID_CAIRS")]
		public System.Nullable<System.Guid> BuildingGUIDCAIRS { get; set; }
		#endregion
		#region Floor: text
		[Unique.Lib.NPoco.Column("Floor")]
		[Unique.Utilities.DTO.Reflection.Column("Floor")]
		public System.String Floor { get; set; }
		#endregion
		#region Floor_CAIRS: text
		[Unique.Lib.NPoco.Column("Floor_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Floor_CAIRS")]
		public System.String FloorCAIRS { get; set; }
		#endregion
		#region Room: text
		[Unique.Lib.NPoco.Column("Room")]
		[Unique.Utilities.DTO.Reflection.Column("Room")]
		public System.String Room { get; set; }
		#endregion
		#region Room_CAIRS: text
		[Unique.Lib.NPoco.Column("Room_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Room_CAIRS")]
		public System.String RoomCAIRS { get; set; }
		#endregion
		#region Jack: text
		[Unique.Lib.NPoco.Column("Jack")]
		[Unique.Utilities.DTO.Reflection.Column("Jack")]
		public System.String Jack { get; set; }
		#endregion
		#region Jack_CAIRS: text
		[Unique.Lib.NPoco.Column("Jack_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Jack_CAIRS")]
		public System.String JackCAIRS { get; set; }
		#endregion
		#region Connectivity_Misc_1: text
		/// <summary>
		/// Connectivity_Misc_1 to Connectivity_Misc_3 are three text pairs, the shortest of the
		/// numbered misc series.
		/// </summary>
		[Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1")]
		public System.String ConnectivityMisc1 { get; set; }
		#endregion
		#region Connectivity_Misc_1_CAIRS: text
		[Unique.Lib.NPoco.Column("Connectivity_Misc_1_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1_CAIRS")]
		public System.String ConnectivityMisc1CAIRS { get; set; }
		#endregion
		#region Connectivity_Misc_2: text
		[Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2")]
		public System.String ConnectivityMisc2 { get; set; }
		#endregion
		#region Connectivity_Misc_2_CAIRS: text
		[Unique.Lib.NPoco.Column("Connectivity_Misc_2_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2_CAIRS")]
		public System.String ConnectivityMisc2CAIRS { get; set; }
		#endregion
		#region Connectivity_Misc_3: text
		[Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3")]
		public System.String ConnectivityMisc3 { get; set; }
		#endregion
		#region Connectivity_Misc_3_CAIRS: text
		[Unique.Lib.NPoco.Column("Connectivity_Misc_3_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3_CAIRS")]
		public System.String ConnectivityMisc3CAIRS { get; set; }
		#endregion
		#region BFTN: text
		/// <summary>
		/// All-capital column mapped to text; the twin property is BFTNCAIRS.
		/// </summary>
		[Unique.Lib.NPoco.Column("BFTN")]
		[Unique.Utilities.DTO.Reflection.Column("BFTN")]
		public System.String BFTN { get; set; }
		#endregion
		#region BFTN_CAIRS: text
		[Unique.Lib.NPoco.Column("BFTN_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("BFTN_CAIRS")]
		public System.String BFTNCAIRS { get; set; }
		#endregion
		#region Channel: text
		/// <summary>
		/// Channel is text, separate from the tinyint Button_Channel above; the two are different
		/// columns with different types.
		/// </summary>
		[Unique.Lib.NPoco.Column("Channel")]
		[Unique.Utilities.DTO.Reflection.Column("Channel")]
		public System.String Channel { get; set; }
		#endregion
		#region Channel_CAIRS: text
		[Unique.Lib.NPoco.Column("Channel_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("Channel_CAIRS")]
		public System.String ChannelCAIRS { get; set; }
		#endregion
		#region PrimaryExtension: text
		/// <summary>
		/// PrimaryExtension is the last pair; the #endregion after its twin closes the Variables
		/// region. Its column name has no underscore, so the property name matches the column
		/// exactly, and the twin becomes PrimaryExtensionCAIRS.
		/// </summary>
		[Unique.Lib.NPoco.Column("PrimaryExtension")]
		[Unique.Utilities.DTO.Reflection.Column("PrimaryExtension")]
		public System.String PrimaryExtension { get; set; }
		#endregion
		#region PrimaryExtension_CAIRS: text
		[Unique.Lib.NPoco.Column("PrimaryExtension_CAIRS")]
		[Unique.Utilities.DTO.Reflection.Column("PrimaryExtension_CAIRS")]
		public System.String PrimaryExtensionCAIRS { get; set; }
		#endregion
		#endregion
		/// <summary>
		/// Returns a field-by-field copy made by MemberwiseClone, cast back because that method
		/// returns object. Every field here is a value type, a nullable value type or a string, and
		/// strings cannot be changed in place. Assigning any property on the copy therefore leaves
		/// the original unchanged. A mutable reference-typed field added later would instead be
		/// shared by both objects.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone keeps the runtime type, so called on an instance of a class derived
			// from DTOBasic it returns that derived type, and the cast still succeeds. No
			// constructor runs for the copy.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
