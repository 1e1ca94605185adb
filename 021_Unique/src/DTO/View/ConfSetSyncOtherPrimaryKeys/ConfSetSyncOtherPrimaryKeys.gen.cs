/*
 * Holds one row of the ConfSetSyncOtherPrimaryKeys table or view as a flat set of auto-properties,
 * one per column, with no logic beyond Copy. NPoco fills instances through the TableName and
 * Column attributes, and the parallel attributes from Unique.Utilities.DTO.Reflection name the
 * same columns, so the two sets of strings must change together. The five leading columns stand
 * alone; every later column comes as a pair, X followed by X_CAIRS, with the same CLR type on both
 * sides. Each property name is its column name with the underscores removed. Instances share no
 * state and need no call order: load or set properties, then call Copy when an independent
 * duplicate is needed.
 */
#pragma warning disable CS1591
namespace Unique.DTO.View.ConfSetSyncOtherPrimaryKeys
{
	/// <summary>
	/// Serializable covers the backing fields of the auto-properties, and every one of them is a
	/// Guid, byte, int, bool, DateTime, a nullable form of these, or a string, all of which
	/// serialize. ExplicitColumns tells NPoco to map only properties that carry a Column attribute.
	/// A new property added without that attribute is silently left out of reads and writes instead
	/// of being matched by name. The TableName string is the object queries run against, and the
	/// TableOrView attribute repeats it for the reflection helpers, so renaming one without the
	/// other makes them disagree.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ConfSetSyncOtherPrimaryKeys")]
	[Unique.Lib.NPoco.TableName("ConfSetSyncOtherPrimaryKeys")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Non-nullable Guid, so a new instance starts with Guid.Empty and this property cannot
		/// represent a database NULL. Together with SyncProjectGUID it is one of only two Guid
		/// columns in the class that have no _CAIRS twin. The column string appears twice, once per
		/// attribute, and both copies must match the real column for the value to load.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid /*uniqueidentifier*/ GUID {
			get;
			// Setters throughout the class are plain auto-property setters with no checks,
			// conversion or change notification. Whatever value is assigned, including Guid.Empty,
			// a null string or a byte at either end of its range, is stored exactly as given and
			// read back unchanged.
			set;
		} 

		/// <summary>
		/// Second non-nullable Guid. Like GUID it has no _CAIRS partner, and on a freshly
		/// constructed DTOBasic it holds Guid.Empty until a load or an explicit assignment replaces
		/// it.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SyncProjectGUID")]
		[Unique.Lib.NPoco.Column("SyncProjectGUID")]
		public System.Guid /*uniqueidentifier*/ SyncProjectGUID {
			get;
			set;
		} 

		/// <summary>
		/// Non-nullable byte mapped from a tinyint, so it ranges from 0 to 255 and defaults to 0.
		/// Assigning an int requires a cast. In an unchecked context (byte)300 becomes 44, because
		/// 300 − 256 = 44, and (byte)256 becomes 0. A checked cast of either value throws
		/// OverflowException instead.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Processing_State")]
		[Unique.Lib.NPoco.Column("Processing_State")]
		public System.Byte /*tinyint*/ ProcessingState {
			get;
			set;
		} 

		/// <summary>
		/// Same shape as ProcessingState: a non-nullable tinyint held as byte, range 0 to 255,
		/// default 0. Because it is not nullable, a NULL in this column has nowhere to go in the
		/// object; every nullable tinyint later in the class uses Nullable&lt;Byte&gt; instead.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Record_State")]
		[Unique.Lib.NPoco.Column("Record_State")]
		public System.Byte /*tinyint*/ RecordState {
			get;
			set;
		} 

		/// <summary>
		/// The only unpaired text column. A NULL in the row arrives as a null reference, so calling
		/// string methods on it without a null check throws NullReferenceException.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public System.String /*nvarchar*/ Status {
			get;
			set;
		} 

		/// <summary>
		/// First of the paired columns. From here to PrimaryExtensionCAIRS each base column X is
		/// immediately followed by X_CAIRS with an identical CLR type: 144 pairs, 288 properties.
		/// Code that walks the class by reflection can rely on that adjacency and on the CAIRS
		/// suffix to match a property to its partner.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetMainGUID")]
		[Unique.Lib.NPoco.Column("SetMainGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetMainGUID {
			get;
			set;
		} 

		/// <summary>
		/// Twin of SetMainGUID with the same Nullable&lt;Guid&gt; type, yet a fully separate
		/// property: setting one never changes the other. Comparing the pair with == lifts the Guid
		/// comparison, so two nulls are equal, null against any value is unequal, and two values
		/// compare as plain Guids.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetMainGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetMainGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetMainGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid. HasValue is false when the row holds NULL, and reading .Value in that
		/// state throws InvalidOperationException. Test HasValue, or use GetValueOrDefault, before
		/// unwrapping it.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SiteGUID {
			get;
			set;
		} 

		/// <summary>
		/// Same type as SiteGUID, so both can be compared or assigned directly without any
		/// conversion. The underscore before CAIRS in the column string is dropped in the property
		/// name, matching the naming rule used everywhere else in the class.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SiteGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SiteGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// nvarchar comes through as an unbounded string. The class records no column length, so an
		/// over-long value is accepted in memory and is only checked, if ever, by the database when
		/// it is written.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Device_Identifier")]
		[Unique.Lib.NPoco.Column("Set_Device_Identifier")]
		public System.String /*nvarchar*/ SetDeviceIdentifier {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Device_Identifier_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Device_Identifier_CAIRS")]
		public System.String /*nvarchar*/ SetDeviceIdentifierCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair. SwitchGUID, SwitchGUIDCAIRS and the Set_Name_In_Switch pair further
		/// down are separate columns, and no code in this class ties their values together.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SwitchGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SwitchGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SwitchGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair, following the same pattern as the site and switch pairs: the base
		/// column first, then its _CAIRS twin of the same type.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ OrganizationGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("OrganizationGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ OrganizationGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Another nullable Guid pair. Null here means the row carried NULL in the column, which is
		/// distinct from holding Guid.Empty.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SubscriberGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SubscriberGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SubscriberGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// The column string itself is spelled TCOGuid in mixed case, unlike the GUID suffix on its
		/// neighbours. The property keeps that spelling, so anything that looks the column up by
		/// name must use TCOGuid or TCOGuid_CAIRS exactly as written in the attributes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid")]
		[Unique.Lib.NPoco.Column("TCOGuid")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ TCOGuid {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid_CAIRS")]
		[Unique.Lib.NPoco.Column("TCOGuid_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ TCOGuidCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair, next to the SetType pair below. Both sets of attribute strings must
		/// be kept identical if either column name changes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTemplateGUID")]
		[Unique.Lib.NPoco.Column("SetTemplateGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetTemplateGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTemplateGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetTemplateGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetTemplateGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair of the same shape as the SetTemplate pair above.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTypeGUID")]
		[Unique.Lib.NPoco.Column("SetTypeGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetTypeGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTypeGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetTypeGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetTypeGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair. The text pair PortDescription follows, but the class holds no link
		/// between the identifier and the description.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PortGUID")]
		[Unique.Lib.NPoco.Column("PortGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ PortGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PortGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("PortGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ PortGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. Null stands for NULL in the row, so an empty description and a missing one
		/// reach callers as different values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PortDescription")]
		[Unique.Lib.NPoco.Column("PortDescription")]
		public System.String /*nvarchar*/ PortDescription {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PortDescription_CAIRS")]
		[Unique.Lib.NPoco.Column("PortDescription_CAIRS")]
		public System.String /*nvarchar*/ PortDescriptionCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair. It sits in the same block of mostly nullable identifiers that runs
		/// through the early part of the class.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureKeyMapGUID")]
		[Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ FeatureKeyMapGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureKeyMapGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("FeatureKeyMapGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ FeatureKeyMapGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Held as text, not as a number. If it carries digits, ordinal string comparison puts "10"
		/// before "9", so sorting by this property will not follow numeric order unless the caller
		/// parses it first.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Restoration_Priority")]
		[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
		public System.String /*nvarchar*/ TroubleRestorationPriority {
			get;
			set;
		} 

		/// <summary>
		/// Same string type as the base column. A straight string.Equals between the pair is
		/// case-sensitive by default, so values that differ only in letter case compare unequal.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Restoration_Priority_CAIRS")]
		[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority_CAIRS")]
		public System.String /*nvarchar*/ TroubleRestorationPriorityCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Stored as a plain string rather than System.Net.IPAddress, with no parsing or
		/// validation. The file uses fully qualified type names throughout, so a property named
		/// IPAddress does not clash with that framework type.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IP_Address")]
		[Unique.Lib.NPoco.Column("IP_Address")]
		public System.String /*nvarchar*/ IPAddress {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IP_Address_CAIRS")]
		[Unique.Lib.NPoco.Column("IP_Address_CAIRS")]
		public System.String /*nvarchar*/ IPAddressCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text with no normalisation of separators or case, so two spellings of the same hardware
		/// address compare unequal with ordinary string equality.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("MAC_Address")]
		[Unique.Lib.NPoco.Column("MAC_Address")]
		public System.String /*nvarchar*/ MACAddress {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("MAC_Address_CAIRS")]
		[Unique.Lib.NPoco.Column("MAC_Address_CAIRS")]
		public System.String /*nvarchar*/ MACAddressCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Start of twenty numbered Set_Misc columns, each with a twin: forty string properties.
		/// They are separate properties rather than an array, so processing them as a group means
		/// listing the names or reflecting over the Column attributes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_1")]
		[Unique.Lib.NPoco.Column("Set_Misc_1")]
		public System.String /*nvarchar*/ SetMisc1 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_1_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_1_CAIRS")]
		public System.String /*nvarchar*/ SetMisc1CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Second Set_Misc pair. Every member of this block has the same nvarchar-to-string
		/// mapping, so generic code can treat all forty the same way.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_2")]
		[Unique.Lib.NPoco.Column("Set_Misc_2")]
		public System.String /*nvarchar*/ SetMisc2 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_2_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_2_CAIRS")]
		public System.String /*nvarchar*/ SetMisc2CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Set_Misc pair three. The number in the property name always matches the number in its
		/// column string, which holds for the whole block.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_3")]
		[Unique.Lib.NPoco.Column("Set_Misc_3")]
		public System.String /*nvarchar*/ SetMisc3 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_3_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_3_CAIRS")]
		public System.String /*nvarchar*/ SetMisc3CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_4")]
		[Unique.Lib.NPoco.Column("Set_Misc_4")]
		public System.String /*nvarchar*/ SetMisc4 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_4_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_4_CAIRS")]
		public System.String /*nvarchar*/ SetMisc4CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_5")]
		[Unique.Lib.NPoco.Column("Set_Misc_5")]
		public System.String /*nvarchar*/ SetMisc5 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_5_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_5_CAIRS")]
		public System.String /*nvarchar*/ SetMisc5CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Set_Misc pair six. Each pair follows the same order throughout the block: the base
		/// column, then its _CAIRS partner.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_6")]
		[Unique.Lib.NPoco.Column("Set_Misc_6")]
		public System.String /*nvarchar*/ SetMisc6 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_6_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_6_CAIRS")]
		public System.String /*nvarchar*/ SetMisc6CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_7")]
		[Unique.Lib.NPoco.Column("Set_Misc_7")]
		public System.String /*nvarchar*/ SetMisc7 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_7_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_7_CAIRS")]
		public System.String /*nvarchar*/ SetMisc7CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_8")]
		[Unique.Lib.NPoco.Column("Set_Misc_8")]
		public System.String /*nvarchar*/ SetMisc8 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_8_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_8_CAIRS")]
		public System.String /*nvarchar*/ SetMisc8CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_9")]
		[Unique.Lib.NPoco.Column("Set_Misc_9")]
		public System.String /*nvarchar*/ SetMisc9 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_9_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_9_CAIRS")]
		public System.String /*nvarchar*/ SetMisc9CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// The numbers are not zero-padded, so sorting these column names as text puts Set_Misc_10
		/// before Set_Misc_2. Code that orders the block by name needs a numeric sort key to keep 1
		/// to 20 in sequence.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_10")]
		[Unique.Lib.NPoco.Column("Set_Misc_10")]
		public System.String /*nvarchar*/ SetMisc10 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_10_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_10_CAIRS")]
		public System.String /*nvarchar*/ SetMisc10CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_11")]
		[Unique.Lib.NPoco.Column("Set_Misc_11")]
		public System.String /*nvarchar*/ SetMisc11 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_11_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_11_CAIRS")]
		public System.String /*nvarchar*/ SetMisc11CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_12")]
		[Unique.Lib.NPoco.Column("Set_Misc_12")]
		public System.String /*nvarchar*/ SetMisc12 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_12_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_12_CAIRS")]
		public System.String /*nvarchar*/ SetMisc12CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_13")]
		[Unique.Lib.NPoco.Column("Set_Misc_13")]
		public System.String /*nvarchar*/ SetMisc13 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_13_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_13_CAIRS")]
		public System.String /*nvarchar*/ SetMisc13CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_14")]
		[Unique.Lib.NPoco.Column("Set_Misc_14")]
		public System.String /*nvarchar*/ SetMisc14 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_14_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_14_CAIRS")]
		public System.String /*nvarchar*/ SetMisc14CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Set_Misc pair fifteen. Like the rest of the block it is a nullable reference string,
		/// with no default value beyond null on a new instance.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_15")]
		[Unique.Lib.NPoco.Column("Set_Misc_15")]
		public System.String /*nvarchar*/ SetMisc15 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_15_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_15_CAIRS")]
		public System.String /*nvarchar*/ SetMisc15CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_16")]
		[Unique.Lib.NPoco.Column("Set_Misc_16")]
		public System.String /*nvarchar*/ SetMisc16 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_16_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_16_CAIRS")]
		public System.String /*nvarchar*/ SetMisc16CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_17")]
		[Unique.Lib.NPoco.Column("Set_Misc_17")]
		public System.String /*nvarchar*/ SetMisc17 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_17_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_17_CAIRS")]
		public System.String /*nvarchar*/ SetMisc17CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_18")]
		[Unique.Lib.NPoco.Column("Set_Misc_18")]
		public System.String /*nvarchar*/ SetMisc18 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_18_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_18_CAIRS")]
		public System.String /*nvarchar*/ SetMisc18CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_19")]
		[Unique.Lib.NPoco.Column("Set_Misc_19")]
		public System.String /*nvarchar*/ SetMisc19 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_19_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_19_CAIRS")]
		public System.String /*nvarchar*/ SetMisc19CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Last of the Set_Misc block. With its twin below it closes the run of forty string
		/// properties that began at SetMisc1.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_20")]
		[Unique.Lib.NPoco.Column("Set_Misc_20")]
		public System.String /*nvarchar*/ SetMisc20 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_20_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_20_CAIRS")]
		public System.String /*nvarchar*/ SetMisc20CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. It is separate from the SwitchGUID pair above, and nothing in this class
		/// keeps the two consistent with each other.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Name_In_Switch")]
		[Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
		public System.String /*nvarchar*/ SetNameInSwitch {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Name_In_Switch_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Name_In_Switch_CAIRS")]
		public System.String /*nvarchar*/ SetNameInSwitchCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// bit read as Nullable&lt;Boolean&gt;, so it has three states: true, false and null. The
		/// expression HybridDigital == true is false for both false and null; use HasValue when
		/// those two cases must be told apart.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Hybrid_Digital")]
		[Unique.Lib.NPoco.Column("Hybrid_Digital")]
		public System.Nullable<System.Boolean> /*bit*/ HybridDigital {
			get;
			set;
		} 

		/// <summary>
		/// Twin with the same three-state type. Comparing the two with == is true when both are
		/// null, and false when only one is.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Hybrid_Digital_CAIRS")]
		[Unique.Lib.NPoco.Column("Hybrid_Digital_CAIRS")]
		public System.Nullable<System.Boolean> /*bit*/ HybridDigitalCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Int32 here, unlike the tinyint button columns further down. A value of 300 fits in this
		/// property but could not be held by ButtonNumber or any other Nullable&lt;Byte&gt;
		/// property in the class, whose ceiling is 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number_Button")]
		[Unique.Lib.NPoco.Column("Primary_Number_Button")]
		public System.Nullable<System.Int32> /*int*/ PrimaryNumberButton {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number_Button_CAIRS")]
		[Unique.Lib.NPoco.Column("Primary_Number_Button_CAIRS")]
		public System.Nullable<System.Int32> /*int*/ PrimaryNumberButtonCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// First of two numbered Coverage_Path text pairs. Like the Misc blocks, the number is
		/// baked into the property name rather than used as an index.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_1")]
		[Unique.Lib.NPoco.Column("Coverage_Path_1")]
		public System.String /*nvarchar*/ CoveragePath1 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_1_CAIRS")]
		[Unique.Lib.NPoco.Column("Coverage_Path_1_CAIRS")]
		public System.String /*nvarchar*/ CoveragePath1CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Second Coverage_Path pair, with the same string type and naming rule as the first.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_2")]
		[Unique.Lib.NPoco.Column("Coverage_Path_2")]
		public System.String /*nvarchar*/ CoveragePath2 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_2_CAIRS")]
		[Unique.Lib.NPoco.Column("Coverage_Path_2_CAIRS")]
		public System.String /*nvarchar*/ CoveragePath2CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair, built the same way as the other identifier pairs in the class.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("EmergencyResponseLocationGUID")]
		[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ EmergencyResponseLocationGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("EmergencyResponseLocationGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ EmergencyResponseLocationGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair. SetButtonGUID, SetGUID and the button number, type and channel pairs
		/// below are all separate columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetButtonGUID")]
		[Unique.Lib.NPoco.Column("SetButtonGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetButtonGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetButtonGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetButtonGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetButtonGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// SetGUID is a different column from GUID, the row's non-nullable key at the top of the
		/// class. This one is nullable, and nothing in the class links the values of the two.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetGUID")]
		[Unique.Lib.NPoco.Column("SetGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SetGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// tinyint held as Nullable&lt;Byte&gt;: null or a value from 0 to 255. An unchecked cast
		/// of 256 stores 0, so range checks belong before the cast, not after it.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
		[Unique.Lib.NPoco.Column("Button_Number")]
		public System.Nullable<System.Byte> /*tinyint*/ ButtonNumber {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number_CAIRS")]
		[Unique.Lib.NPoco.Column("Button_Number_CAIRS")]
		public System.Nullable<System.Byte> /*tinyint*/ ButtonNumberCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Another Nullable&lt;Byte&gt;. Its numeric codes are plain bytes here; the class defines
		/// no enum for them, so any value from 0 to 255 can be assigned.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Type")]
		[Unique.Lib.NPoco.Column("Button_Type")]
		public System.Nullable<System.Byte> /*tinyint*/ ButtonType {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Type_CAIRS")]
		[Unique.Lib.NPoco.Column("Button_Type_CAIRS")]
		public System.Nullable<System.Byte> /*tinyint*/ ButtonTypeCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable&lt;Byte&gt; channel number. This is a different column and type from Channel
		/// near the end of the class, which is text.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Channel")]
		[Unique.Lib.NPoco.Column("Button_Channel")]
		public System.Nullable<System.Byte> /*tinyint*/ ButtonChannel {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Channel_CAIRS")]
		[Unique.Lib.NPoco.Column("Button_Channel_CAIRS")]
		public System.Nullable<System.Byte> /*tinyint*/ ButtonChannelCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Start of a run of nullable Guid pairs around directory lines and listings. Each base and
		/// its CAIRS twin share the Guid? type.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ DirectoryLineGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ DirectoryLineGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair, with the same HasValue rule as every other Guid? property: check it
		/// before reading .Value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID")]
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ NumberPlanListingGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ NumberPlanListingGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair. The long column name maps directly to the property by removing
		/// underscores, of which this name has none.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryDirectoryLineListingGUID")]
		[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ PrimaryDirectoryLineListingGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryDirectoryLineListingGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ PrimaryDirectoryLineListingGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// DirLinePropsGUID and DirectoryLinePropertiesGUID further down are two distinct columns
		/// with separate attributes. They are not aliases, and editing one leaves the other
		/// untouched.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirLinePropsGUID")]
		[Unique.Lib.NPoco.Column("DirLinePropsGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ DirLinePropsGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirLinePropsGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DirLinePropsGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ DirLinePropsGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, separate from Trouble_Restoration_Priority above. As text, any numeric
		/// content sorts lexically, not by value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Priority")]
		[Unique.Lib.NPoco.Column("Trouble_Priority")]
		public System.String /*nvarchar*/ TroublePriority {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Priority_CAIRS")]
		[Unique.Lib.NPoco.Column("Trouble_Priority_CAIRS")]
		public System.String /*nvarchar*/ TroublePriorityCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// SQL Server datetime read as Nullable&lt;DateTime&gt;. That column type starts at 1
		/// January 1753 and rounds to increments of .000, .003 or .007 seconds, so a value written
		/// as 12:00:00.001 is stored and read back as 12:00:00.000.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Yearly_Audit_Date")]
		[Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
		public System.Nullable<System.DateTime> /*datetime*/ YearlyAuditDate {
			get;
			set;
		} 

		/// <summary>
		/// Twin with the same DateTime? type. Because of datetime rounding, two values that differ
		/// by about a millisecond in memory can become equal after a save and reload.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Yearly_Audit_Date_CAIRS")]
		[Unique.Lib.NPoco.Column("Yearly_Audit_Date_CAIRS")]
		public System.Nullable<System.DateTime> /*datetime*/ YearlyAuditDateCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable DateTime pair with the same datetime range and rounding as the audit date pair
		/// above. SqlClient returns these values with DateTimeKind.Unspecified, so any time-zone
		/// handling falls to the caller.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date")]
		[Unique.Lib.NPoco.Column("Install_Date")]
		public System.Nullable<System.DateTime> /*datetime*/ InstallDate {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date_CAIRS")]
		[Unique.Lib.NPoco.Column("Install_Date_CAIRS")]
		public System.Nullable<System.DateTime> /*datetime*/ InstallDateCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Start of a run of text pairs. All of them map nvarchar to string, with null meaning NULL
		/// in the row.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Personnel")]
		[Unique.Lib.NPoco.Column("Personnel")]
		public System.String /*nvarchar*/ Personnel {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Personnel_CAIRS")]
		[Unique.Lib.NPoco.Column("Personnel_CAIRS")]
		public System.String /*nvarchar*/ PersonnelCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Job_Description")]
		[Unique.Lib.NPoco.Column("Job_Description")]
		public System.String /*nvarchar*/ JobDescription {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Job_Description_CAIRS")]
		[Unique.Lib.NPoco.Column("Job_Description_CAIRS")]
		public System.String /*nvarchar*/ JobDescriptionCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair with the same string mapping as its neighbours. Nothing trims whitespace, so a
		/// value with a trailing space stays distinct from one without.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Office_Symbol")]
		[Unique.Lib.NPoco.Column("Office_Symbol")]
		public System.String /*nvarchar*/ OfficeSymbol {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Office_Symbol_CAIRS")]
		[Unique.Lib.NPoco.Column("Office_Symbol_CAIRS")]
		public System.String /*nvarchar*/ OfficeSymbolCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Held as text, so leading zeros and punctuation survive: "0123" keeps its zero, where an
		/// int column would turn it into 123.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Contact_Phone_Number")]
		[Unique.Lib.NPoco.Column("Contact_Phone_Number")]
		public System.String /*nvarchar*/ ContactPhoneNumber {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Contact_Phone_Number_CAIRS")]
		[Unique.Lib.NPoco.Column("Contact_Phone_Number_CAIRS")]
		public System.String /*nvarchar*/ ContactPhoneNumberCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, followed by three display-name text pairs of the same shape.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Word")]
		[Unique.Lib.NPoco.Column("Key_Word")]
		public System.String /*nvarchar*/ KeyWord {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Word_CAIRS")]
		[Unique.Lib.NPoco.Column("Key_Word_CAIRS")]
		public System.String /*nvarchar*/ KeyWordCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// First of three display-name pairs: Public, Private and Long. All six properties are
		/// strings with the same null handling.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Public_Display_Name")]
		[Unique.Lib.NPoco.Column("Public_Display_Name")]
		public System.String /*nvarchar*/ PublicDisplayName {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Public_Display_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("Public_Display_Name_CAIRS")]
		public System.String /*nvarchar*/ PublicDisplayNameCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Private_Display_Name")]
		[Unique.Lib.NPoco.Column("Private_Display_Name")]
		public System.String /*nvarchar*/ PrivateDisplayName {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Private_Display_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("Private_Display_Name_CAIRS")]
		public System.String /*nvarchar*/ PrivateDisplayNameCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Long_Display_Name")]
		[Unique.Lib.NPoco.Column("Long_Display_Name")]
		public System.String /*nvarchar*/ LongDisplayName {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Long_Display_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("Long_Display_Name_CAIRS")]
		public System.String /*nvarchar*/ LongDisplayNameCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// tinyint held as Nullable&lt;Byte&gt;, not as bool. It can carry any value from 0 to 255
		/// as well as null, so it cannot be treated as a yes/no flag without knowing the stored
		/// codes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Publishing")]
		[Unique.Lib.NPoco.Column("Publishing")]
		public System.Nullable<System.Byte> /*tinyint*/ Publishing {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Publishing_CAIRS")]
		[Unique.Lib.NPoco.Column("Publishing_CAIRS")]
		public System.Nullable<System.Byte> /*tinyint*/ PublishingCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. As with the phone number above, keeping it as a string preserves whatever
		/// characters were stored, leading zeros included.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Alt_Number")]
		[Unique.Lib.NPoco.Column("Alt_Number")]
		public System.String /*nvarchar*/ AltNumber {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Alt_Number_CAIRS")]
		[Unique.Lib.NPoco.Column("Alt_Number_CAIRS")]
		public System.String /*nvarchar*/ AltNumberCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Start of ten numbered Directory_Misc text pairs, twenty properties in all. They follow
		/// the same naming and ordering rules as the Set_Misc block above.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_1")]
		[Unique.Lib.NPoco.Column("Directory_Misc_1")]
		public System.String /*nvarchar*/ DirectoryMisc1 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_1_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_1_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc1CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_2")]
		[Unique.Lib.NPoco.Column("Directory_Misc_2")]
		public System.String /*nvarchar*/ DirectoryMisc2 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_2_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_2_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc2CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_3")]
		[Unique.Lib.NPoco.Column("Directory_Misc_3")]
		public System.String /*nvarchar*/ DirectoryMisc3 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_3_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_3_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc3CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_4")]
		[Unique.Lib.NPoco.Column("Directory_Misc_4")]
		public System.String /*nvarchar*/ DirectoryMisc4 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_4_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_4_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc4CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Directory_Misc pair five, the midpoint of the block. Its type and null handling match
		/// the other nine pairs.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_5")]
		[Unique.Lib.NPoco.Column("Directory_Misc_5")]
		public System.String /*nvarchar*/ DirectoryMisc5 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_5_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_5_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc5CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_6")]
		[Unique.Lib.NPoco.Column("Directory_Misc_6")]
		public System.String /*nvarchar*/ DirectoryMisc6 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_6_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_6_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc6CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_7")]
		[Unique.Lib.NPoco.Column("Directory_Misc_7")]
		public System.String /*nvarchar*/ DirectoryMisc7 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_7_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_7_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc7CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_8")]
		[Unique.Lib.NPoco.Column("Directory_Misc_8")]
		public System.String /*nvarchar*/ DirectoryMisc8 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_8_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_8_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc8CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_9")]
		[Unique.Lib.NPoco.Column("Directory_Misc_9")]
		public System.String /*nvarchar*/ DirectoryMisc9 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_9_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_9_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc9CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Last Directory_Misc pair. As with Set_Misc, text sorting would put 10 before 2.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_10")]
		[Unique.Lib.NPoco.Column("Directory_Misc_10")]
		public System.String /*nvarchar*/ DirectoryMisc10 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_10_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_10_CAIRS")]
		public System.String /*nvarchar*/ DirectoryMisc10CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable&lt;Byte&gt;: null or 0 to 255. Any larger appearance number cannot be stored in
		/// this property.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Appearance_Number")]
		[Unique.Lib.NPoco.Column("Call_Appearance_Number")]
		public System.Nullable<System.Byte> /*tinyint*/ CallAppearanceNumber {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Appearance_Number_CAIRS")]
		[Unique.Lib.NPoco.Column("Call_Appearance_Number_CAIRS")]
		public System.Nullable<System.Byte> /*tinyint*/ CallAppearanceNumberCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Held as a nullable tinyint rather than a bit, so it can hold more than two codes as well
		/// as null. Only the database contents decide which values are in use.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Active_Or_Suspended")]
		[Unique.Lib.NPoco.Column("Active_Or_Suspended")]
		public System.Nullable<System.Byte> /*tinyint*/ ActiveOrSuspended {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Active_Or_Suspended_CAIRS")]
		[Unique.Lib.NPoco.Column("Active_Or_Suspended_CAIRS")]
		public System.Nullable<System.Byte> /*tinyint*/ ActiveOrSuspendedCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair, separate from the DirLineProps pair above despite the similar names.
		/// Each has its own column string.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLinePropertiesGUID")]
		[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ DirectoryLinePropertiesGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLinePropertiesGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ DirectoryLinePropertiesGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// First of three class-of-service identifier pairs (plain, Data, Voice), all
		/// Nullable&lt;Guid&gt;. Each is an independent column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfServiceGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfServiceGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// The Data variant. It has its own column and twin, and no shared value with the plain or
		/// Voice pairs.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceDataGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfServiceDataGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceDataGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfServiceDataGUIDCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceVoiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfServiceVoiceGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceVoiceGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfServiceVoiceGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Class-of-restriction identifiers in the same three-pair layout as the class-of-service
		/// block: plain, Data and Voice.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfRestrictionGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfRestrictionGUIDCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionDataGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfRestrictionDataGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionDataGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfRestrictionDataGUIDCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionVoiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfRestrictionVoiceGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionVoiceGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ClassOfRestrictionVoiceGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// First of two numbered speed-dial group pairs. Both are Nullable&lt;Guid&gt; and are
		/// separate columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup1GUID")]
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SwitchSpeedDialGroup1GUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup1GUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SwitchSpeedDialGroup1GUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Second speed-dial group pair, the same type and naming as the first.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup2GUID")]
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SwitchSpeedDialGroup2GUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup2GUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ SwitchSpeedDialGroup2GUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. Customer_SubGroup and CXGRP below are separate text columns of the same type.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Group")]
		[Unique.Lib.NPoco.Column("Customer_Group")]
		public System.String /*nvarchar*/ CustomerGroup {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Group_CAIRS")]
		[Unique.Lib.NPoco.Column("Customer_Group_CAIRS")]
		public System.String /*nvarchar*/ CustomerGroupCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_SubGroup")]
		[Unique.Lib.NPoco.Column("Customer_SubGroup")]
		public System.String /*nvarchar*/ CustomerSubGroup {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_SubGroup_CAIRS")]
		[Unique.Lib.NPoco.Column("Customer_SubGroup_CAIRS")]
		public System.String /*nvarchar*/ CustomerSubGroupCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Column and property share the same all-capitals name, CXGRP. The only change in the
		/// twin's name is that the underscore before CAIRS is removed.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CXGRP")]
		[Unique.Lib.NPoco.Column("CXGRP")]
		public System.String /*nvarchar*/ CXGRP {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CXGRP_CAIRS")]
		[Unique.Lib.NPoco.Column("CXGRP_CAIRS")]
		public System.String /*nvarchar*/ CXGRPCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Int32 pair, one of the few int columns in the class. Null and 0 are distinct
		/// values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("RAX")]
		[Unique.Lib.NPoco.Column("RAX")]
		public System.Nullable<System.Int32> /*int*/ RAX {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("RAX_CAIRS")]
		[Unique.Lib.NPoco.Column("RAX_CAIRS")]
		public System.Nullable<System.Int32> /*int*/ RAXCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. No enumeration restricts the allowed values; any string is accepted.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Ring_Type")]
		[Unique.Lib.NPoco.Column("Ring_Type")]
		public System.String /*nvarchar*/ RingType {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Ring_Type_CAIRS")]
		[Unique.Lib.NPoco.Column("Ring_Type_CAIRS")]
		public System.String /*nvarchar*/ RingTypeCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Password")]
		[Unique.Lib.NPoco.Column("Password")]
		public System.String /*nvarchar*/ Password {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Password_CAIRS")]
		[Unique.Lib.NPoco.Column("Password_CAIRS")]
		public System.String /*nvarchar*/ PasswordCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. It is separate from the FeaturePackageGUID identifier pair below.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Profile")]
		[Unique.Lib.NPoco.Column("Profile")]
		public System.String /*nvarchar*/ Profile {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Profile_CAIRS")]
		[Unique.Lib.NPoco.Column("Profile_CAIRS")]
		public System.String /*nvarchar*/ ProfileCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair, with the same HasValue rule as every other identifier.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FeaturePackageGUID")]
		[Unique.Lib.NPoco.Column("FeaturePackageGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ FeaturePackageGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FeaturePackageGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("FeaturePackageGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ FeaturePackageGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair whose property name is identical to the column string. The twin is
		/// ILNATTCAIRS.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ILNATT")]
		[Unique.Lib.NPoco.Column("ILNATT")]
		public System.String /*nvarchar*/ ILNATT {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ILNATT_CAIRS")]
		[Unique.Lib.NPoco.Column("ILNATT_CAIRS")]
		public System.String /*nvarchar*/ ILNATTCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. Zone is also a text pair, while SIP_Time_Zone further down is a separate
		/// column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Zone")]
		[Unique.Lib.NPoco.Column("Zone")]
		public System.String /*nvarchar*/ Zone {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Zone_CAIRS")]
		[Unique.Lib.NPoco.Column("Zone_CAIRS")]
		public System.String /*nvarchar*/ ZoneCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, followed by two nullable Guid pairs, COSName and CORName.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Dial_Tone_Feature")]
		[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature")]
		public System.String /*nvarchar*/ KeyDialToneFeature {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Dial_Tone_Feature_CAIRS")]
		[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature_CAIRS")]
		public System.String /*nvarchar*/ KeyDialToneFeatureCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair. COSNameGUID and CORNameGUID below are separate columns from the
		/// ClassOfService and ClassOfRestriction identifier blocks above.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("COSNameGUID")]
		[Unique.Lib.NPoco.Column("COSNameGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ COSNameGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("COSNameGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("COSNameGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ COSNameGUIDCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CORNameGUID")]
		[Unique.Lib.NPoco.Column("CORNameGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ CORNameGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CORNameGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("CORNameGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ CORNameGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. Hunt and Switch_Hunt_Group further down are distinct columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Hunt")]
		[Unique.Lib.NPoco.Column("Hunt")]
		public System.String /*nvarchar*/ Hunt {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Hunt_CAIRS")]
		[Unique.Lib.NPoco.Column("Hunt_CAIRS")]
		public System.String /*nvarchar*/ HuntCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Start of eleven SIP_ text pairs, twenty-two string properties in all. Every one follows
		/// the same underscore-removal naming, so SIP_EP_Name becomes SIPEPName.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Client_Type")]
		[Unique.Lib.NPoco.Column("SIP_Client_Type")]
		public System.String /*nvarchar*/ SIPClientType {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Client_Type_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Client_Type_CAIRS")]
		public System.String /*nvarchar*/ SIPClientTypeCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_EP_Name")]
		[Unique.Lib.NPoco.Column("SIP_EP_Name")]
		public System.String /*nvarchar*/ SIPEPName {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_EP_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_EP_Name_CAIRS")]
		public System.String /*nvarchar*/ SIPEPNameCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_VMG_Name")]
		[Unique.Lib.NPoco.Column("SIP_VMG_Name")]
		public System.String /*nvarchar*/ SIPVMGName {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_VMG_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_VMG_Name_CAIRS")]
		public System.String /*nvarchar*/ SIPVMGNameCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, separate from SIP_Group_DN further down.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_DN")]
		[Unique.Lib.NPoco.Column("SIP_DN")]
		public System.String /*nvarchar*/ SIPDN {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_DN_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_DN_CAIRS")]
		public System.String /*nvarchar*/ SIPDNCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// A plain string, not converted to TimeZoneInfo. Any time-zone lookup or validation is
		/// left to the caller.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Time_Zone")]
		[Unique.Lib.NPoco.Column("SIP_Time_Zone")]
		public System.String /*nvarchar*/ SIPTimeZone {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Time_Zone_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Time_Zone_CAIRS")]
		public System.String /*nvarchar*/ SIPTimeZoneCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Location")]
		[Unique.Lib.NPoco.Column("SIP_Location")]
		public System.String /*nvarchar*/ SIPLocation {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Location_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Location_CAIRS")]
		public System.String /*nvarchar*/ SIPLocationCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Package")]
		[Unique.Lib.NPoco.Column("SIP_Package")]
		public System.String /*nvarchar*/ SIPPackage {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Package_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Package_CAIRS")]
		public System.String /*nvarchar*/ SIPPackageCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Held as a string rather than System.Uri, so malformed values load without error and are
		/// never parsed here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_URI")]
		[Unique.Lib.NPoco.Column("SIP_URI")]
		public System.String /*nvarchar*/ SIPURI {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_URI_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_URI_CAIRS")]
		public System.String /*nvarchar*/ SIPURICAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Sub_Domain")]
		[Unique.Lib.NPoco.Column("SIP_Sub_Domain")]
		public System.String /*nvarchar*/ SIPSubDomain {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Sub_Domain_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Sub_Domain_CAIRS")]
		public System.String /*nvarchar*/ SIPSubDomainCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair that, with SIP_Group_Type below, closes the SIP block.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_DN")]
		[Unique.Lib.NPoco.Column("SIP_Group_DN")]
		public System.String /*nvarchar*/ SIPGroupDN {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_DN_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Group_DN_CAIRS")]
		public System.String /*nvarchar*/ SIPGroupDNCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_Type")]
		[Unique.Lib.NPoco.Column("SIP_Group_Type")]
		public System.String /*nvarchar*/ SIPGroupType {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_Type_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Group_Type_CAIRS")]
		public System.String /*nvarchar*/ SIPGroupTypeCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, followed by the Enterprise text pair of the same shape.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CICM_User")]
		[Unique.Lib.NPoco.Column("CICM_User")]
		public System.String /*nvarchar*/ CICMUser {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CICM_User_CAIRS")]
		[Unique.Lib.NPoco.Column("CICM_User_CAIRS")]
		public System.String /*nvarchar*/ CICMUserCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Enterprise")]
		[Unique.Lib.NPoco.Column("Enterprise")]
		public System.String /*nvarchar*/ Enterprise {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Enterprise_CAIRS")]
		[Unique.Lib.NPoco.Column("Enterprise_CAIRS")]
		public System.String /*nvarchar*/ EnterpriseCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair. LineClassCodeGUID and DataLineClassCodeGUID are separate from each
		/// other and from the LCC text pair further down.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LineClassCodeGUID")]
		[Unique.Lib.NPoco.Column("LineClassCodeGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ LineClassCodeGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LineClassCodeGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("LineClassCodeGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ LineClassCodeGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Data-line counterpart of the identifier pair above, with the same Guid? type.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DataLineClassCodeGUID")]
		[Unique.Lib.NPoco.Column("DataLineClassCodeGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ DataLineClassCodeGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DataLineClassCodeGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DataLineClassCodeGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ DataLineClassCodeGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, separate from the Hunt pair above.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Hunt_Group")]
		[Unique.Lib.NPoco.Column("Switch_Hunt_Group")]
		public System.String /*nvarchar*/ SwitchHuntGroup {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Hunt_Group_CAIRS")]
		[Unique.Lib.NPoco.Column("Switch_Hunt_Group_CAIRS")]
		public System.String /*nvarchar*/ SwitchHuntGroupCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Start of a run of short all-capitals columns whose property names equal their column
		/// strings. Most are text, but RCO and IAPG are Nullable&lt;Byte&gt;, so types cannot be
		/// assumed from the name style.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LHK")]
		[Unique.Lib.NPoco.Column("LHK")]
		public System.String /*nvarchar*/ LHK {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LHK_CAIRS")]
		[Unique.Lib.NPoco.Column("LHK_CAIRS")]
		public System.String /*nvarchar*/ LHKCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair of the all-capitals run.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FDN")]
		[Unique.Lib.NPoco.Column("FDN")]
		public System.String /*nvarchar*/ FDN {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FDN_CAIRS")]
		[Unique.Lib.NPoco.Column("FDN_CAIRS")]
		public System.String /*nvarchar*/ FDNCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair whose name is used exactly as written. It holds a plain string, like the other
		/// text columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DES")]
		[Unique.Lib.NPoco.Column("DES")]
		public System.String /*nvarchar*/ DES {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DES_CAIRS")]
		[Unique.Lib.NPoco.Column("DES_CAIRS")]
		public System.String /*nvarchar*/ DESCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. Null when the row carries NULL.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LNRS")]
		[Unique.Lib.NPoco.Column("LNRS")]
		public System.String /*nvarchar*/ LNRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LNRS_CAIRS")]
		[Unique.Lib.NPoco.Column("LNRS_CAIRS")]
		public System.String /*nvarchar*/ LNRSCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, the last string pair before RCO, which changes type.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LPK")]
		[Unique.Lib.NPoco.Column("LPK")]
		public System.String /*nvarchar*/ LPK {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LPK_CAIRS")]
		[Unique.Lib.NPoco.Column("LPK_CAIRS")]
		public System.String /*nvarchar*/ LPKCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable&lt;Byte&gt; in the middle of the text columns: null or 0 to 255. Assigning a
		/// string or an int needs explicit conversion.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("RCO")]
		[Unique.Lib.NPoco.Column("RCO")]
		public System.Nullable<System.Byte> /*tinyint*/ RCO {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("RCO_CAIRS")]
		[Unique.Lib.NPoco.Column("RCO_CAIRS")]
		public System.Nullable<System.Byte> /*tinyint*/ RCOCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, back to string after RCO.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("AST")]
		[Unique.Lib.NPoco.Column("AST")]
		public System.String /*nvarchar*/ AST {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("AST_CAIRS")]
		[Unique.Lib.NPoco.Column("AST_CAIRS")]
		public System.String /*nvarchar*/ ASTCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable&lt;Byte&gt; like RCO, with the same 0 to 255 range and null handling.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IAPG")]
		[Unique.Lib.NPoco.Column("IAPG")]
		public System.Nullable<System.Byte> /*tinyint*/ IAPG {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IAPG_CAIRS")]
		[Unique.Lib.NPoco.Column("IAPG_CAIRS")]
		public System.Nullable<System.Byte> /*tinyint*/ IAPGCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, followed by two call-pickup identifier pairs.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VoiceMail")]
		[Unique.Lib.NPoco.Column("VoiceMail")]
		public System.String /*nvarchar*/ VoiceMail {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VoiceMail_CAIRS")]
		[Unique.Lib.NPoco.Column("VoiceMail_CAIRS")]
		public System.String /*nvarchar*/ VoiceMailCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Member-level identifier. Its own group identifier is the separate pair just below, and
		/// nothing here ties the two together.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupMemberGUID")]
		[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ CallPickUpGroupMemberGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupMemberGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ CallPickUpGroupMemberGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Group-level identifier pair, Nullable&lt;Guid&gt; like the member pair above.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupGUID")]
		[Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ CallPickUpGroupGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("CallPickUpGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ CallPickUpGroupGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, distinct from the plain Options pair further down.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CPU_Options")]
		[Unique.Lib.NPoco.Column("CPU_Options")]
		public System.String /*nvarchar*/ CPUOptions {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CPU_Options_CAIRS")]
		[Unique.Lib.NPoco.Column("CPU_Options_CAIRS")]
		public System.String /*nvarchar*/ CPUOptionsCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Intercom member and group identifiers follow the same member-then-group layout as the
		/// call-pickup pairs.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupMemberGUID")]
		[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ IntercomGroupMemberGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupMemberGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ IntercomGroupMemberGUIDCAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupGUID")]
		[Unique.Lib.NPoco.Column("IntercomGroupGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ IntercomGroupGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("IntercomGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ IntercomGroupGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair. Despite the name it is not an IP address type; it holds a plain string.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Address")]
		[Unique.Lib.NPoco.Column("Intercom_Address")]
		public System.String /*nvarchar*/ IntercomAddress {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Address_CAIRS")]
		[Unique.Lib.NPoco.Column("Intercom_Address_CAIRS")]
		public System.String /*nvarchar*/ IntercomAddressCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair built like the other group identifiers.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("AcdGroupGUID")]
		[Unique.Lib.NPoco.Column("AcdGroupGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ AcdGroupGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("AcdGroupGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("AcdGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ AcdGroupGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, separate from CPU_Options above.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Options")]
		[Unique.Lib.NPoco.Column("Options")]
		public System.String /*nvarchar*/ Options {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Options_CAIRS")]
		[Unique.Lib.NPoco.Column("Options_CAIRS")]
		public System.String /*nvarchar*/ OptionsCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, distinct from the LineClassCodeGUID identifiers above.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LCC")]
		[Unique.Lib.NPoco.Column("LCC")]
		public System.String /*nvarchar*/ LCC {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LCC_CAIRS")]
		[Unique.Lib.NPoco.Column("LCC_CAIRS")]
		public System.String /*nvarchar*/ LCCCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Holds a Nullable&lt;Guid&gt; even though its name has no GUID suffix. Code that picks
		/// identifier columns by the GUID naming pattern would miss this pair.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module")]
		[Unique.Lib.NPoco.Column("Expansion_Module")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ExpansionModule {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module_CAIRS")]
		[Unique.Lib.NPoco.Column("Expansion_Module_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ ExpansionModuleCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Int32 pair. A null count and a count of 0 are different values, and HasValue is
		/// what separates them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module_Count")]
		[Unique.Lib.NPoco.Column("Expansion_Module_Count")]
		public System.Nullable<System.Int32> /*int*/ ExpansionModuleCount {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module_Count_CAIRS")]
		[Unique.Lib.NPoco.Column("Expansion_Module_Count_CAIRS")]
		public System.Nullable<System.Int32> /*int*/ ExpansionModuleCountCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Nullable Guid pair that opens a location group: building, floor, room and jack.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")]
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ BuildingGUID {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("BuildingGUID_CAIRS")]
		public System.Nullable<System.Guid> /*uniqueidentifier*/ BuildingGUIDCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text rather than a number, so values that are not digits are accepted, and digit strings
		/// sort lexically: "10" before "2".
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor")]
		[Unique.Lib.NPoco.Column("Floor")]
		public System.String /*nvarchar*/ Floor {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor_CAIRS")]
		[Unique.Lib.NPoco.Column("Floor_CAIRS")]
		public System.String /*nvarchar*/ FloorCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair in the location group, with the same null handling as Floor.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
		[Unique.Lib.NPoco.Column("Room")]
		public System.String /*nvarchar*/ Room {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Room_CAIRS")]
		[Unique.Lib.NPoco.Column("Room_CAIRS")]
		public System.String /*nvarchar*/ RoomCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair that ends the building, floor, room and jack group.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Jack")]
		[Unique.Lib.NPoco.Column("Jack")]
		public System.String /*nvarchar*/ Jack {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Jack_CAIRS")]
		[Unique.Lib.NPoco.Column("Jack_CAIRS")]
		public System.String /*nvarchar*/ JackCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// First of three numbered Connectivity_Misc text pairs, six properties in all, named like
		/// the other Misc blocks.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_1")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
		public System.String /*nvarchar*/ ConnectivityMisc1 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_1_CAIRS")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_1_CAIRS")]
		public System.String /*nvarchar*/ ConnectivityMisc1CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_2")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
		public System.String /*nvarchar*/ ConnectivityMisc2 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_2_CAIRS")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_2_CAIRS")]
		public System.String /*nvarchar*/ ConnectivityMisc2CAIRS {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_3")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
		public System.String /*nvarchar*/ ConnectivityMisc3 {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_3_CAIRS")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_3_CAIRS")]
		public System.String /*nvarchar*/ ConnectivityMisc3CAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair whose name is used exactly as written, with its twin BFTNCAIRS.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BFTN")]
		[Unique.Lib.NPoco.Column("BFTN")]
		public System.String /*nvarchar*/ BFTN {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BFTN_CAIRS")]
		[Unique.Lib.NPoco.Column("BFTN_CAIRS")]
		public System.String /*nvarchar*/ BFTNCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Text pair, unlike ButtonChannel, which is a Nullable&lt;Byte&gt;. The two columns are
		/// unrelated in type, so comparing them needs an explicit conversion.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Channel")]
		[Unique.Lib.NPoco.Column("Channel")]
		public System.String /*nvarchar*/ Channel {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Channel_CAIRS")]
		[Unique.Lib.NPoco.Column("Channel_CAIRS")]
		public System.String /*nvarchar*/ ChannelCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Last column pair in the class. Being text, it keeps leading zeros and any separators as
		/// stored.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryExtension")]
		[Unique.Lib.NPoco.Column("PrimaryExtension")]
		public System.String /*nvarchar*/ PrimaryExtension {
			get;
			set;
		} 

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryExtension_CAIRS")]
		[Unique.Lib.NPoco.Column("PrimaryExtension_CAIRS")]
		public System.String /*nvarchar*/ PrimaryExtensionCAIRS {
			get;
			set;
		} 

		/// <summary>
		/// Returns a duplicate of this row holding the same values as every mapped property,
		/// including both members of each pair.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone makes a shallow copy. Every property here is a value type, a
			// nullable value type or an immutable string, so the clone shares no mutable state,
			// and later setter calls on either object never show in the other. The cast always
			// succeeds, and if called on a subclass the result keeps that runtime type.
			return (DTOBasic)this.MemberwiseClone();
    }
	}
}
#pragma warning restore CS1591
