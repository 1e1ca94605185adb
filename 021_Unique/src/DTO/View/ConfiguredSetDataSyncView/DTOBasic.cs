//==================================================================
//DTO Base Class: ConfiguredSetDataSyncView

//Changes to this file may cause incorrect behavior and will be lost if
//the code is regenerated.

using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.View.ConfiguredSetDataSyncView
{
    /// <summary>
    /// Read-only View
    /// </summary>
    #region ViewAttribute

    [global::Unique.Lib.NPoco.TableName("ConfiguredSetDataSyncView")]
    [global::Unique.Lib.NPoco.ExplicitColumns]
    #endregion ViewAttribute


    [TableOrViewAttribute("ConfiguredSetDataSyncView")]
    [Serializable()]
    public class DTOBasic : IDTOBase,
                        GUIDField
    {


        /// <summary>
        /// Key column of the view, bound by the string "GUID" and not by the property name. Because
        /// the class carries ExplicitColumns, NPoco maps only members that have its Column
        /// attribute, so removing that attribute stops this value from loading. As a non-nullable
        /// Guid, it reads Guid.Empty on a new instance until a query or a caller sets it.
        /// </summary>
        [ColumnAttribute("GUID")]
        [global::Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        #region public properties

        /// <summary>
        /// Non-nullable like GUID, so it can never hold null. An instance that was never filled
        /// shows Guid.Empty here. Code that groups or compares rows by this value must not take
        /// Guid.Empty for a real identifier.
        /// </summary>
        [ColumnAttribute("SyncProjectGUID")]
        [global::Unique.Lib.NPoco.Column("SyncProjectGUID")]
        public Guid SyncProjectGUID { get; set; }

        /// <summary>
        /// The column name has an underscore that the property name drops, so only the attribute
        /// strings carry the mapping. Renaming the property keeps the binding. Editing just one of
        /// the two strings makes the attributes disagree. Byte limits the value to 0 through 255.
        /// </summary>
        [ColumnAttribute("Processing_State")]
        [global::Unique.Lib.NPoco.Column("Processing_State")]
        public Byte ProcessingState { get; set; }

        /// <summary>
        /// Non-nullable Byte, so a new instance reads 0 here, the same as a stored 0. This property
        /// alone can't tell a row whose value is zero from an instance that was never loaded.
        /// </summary>
        [ColumnAttribute("Record_State")]
        [global::Unique.Lib.NPoco.Column("Record_State")]
        public Byte RecordState { get; set; }

        /// <summary>
        /// First string column. Null means no value and differs from an empty string: "" == null is
        /// false, so checks for a missing value must test both cases when both can occur.
        /// </summary>
        [ColumnAttribute("Status")]
        [global::Unique.Lib.NPoco.Column("Status")]
        public String Status { get; set; }

        /// <summary>
        /// From here on the columns come in pairs: a plain column, then one with the _CAIRS suffix
        /// of the same CLR type. The partner's property name drops the underscore, so
        /// SetMainGUID_CAIRS becomes SetMainGUIDCAIRS. Change both members of a pair together so
        /// they stay comparable.
        /// </summary>
        [ColumnAttribute("SetMainGUID")]
        [global::Unique.Lib.NPoco.Column("SetMainGUID")]
        public Guid? SetMainGUID { get; set; }

        /// <summary>
        /// Partner of SetMainGUID. On Guid? the == operator is lifted. Two nulls compare equal, a
        /// null against any Guid compares unequal, and two equal Guids compare equal. A plain ==
        /// check between the pair already covers the missing-value cases.
        /// </summary>
        [ColumnAttribute("SetMainGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SetMainGUID_CAIRS")]
        public Guid? SetMainGUIDCAIRS { get; set; }

        /// <summary>
        /// Nullable, unlike SyncProjectGUID, so a missing value arrives as null and not as
        /// Guid.Empty. HasValue separates the two cases.
        /// </summary>
        [ColumnAttribute("SiteGUID")]
        [global::Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// Same Guid? type as SiteGUID, so the two can be compared directly without unwrapping
        /// either one.
        /// </summary>
        [ColumnAttribute("SiteGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SiteGUID_CAIRS")]
        public Guid? SiteGUIDCAIRS { get; set; }

        /// <summary>
        /// The == operator on strings is ordinal and case-sensitive, so "ab" and "AB" differ, and
        /// so do "ab" and "ab " with a trailing space. Any looser match between this and its
        /// partner has to be coded by the caller.
        /// </summary>
        [ColumnAttribute("Set_Device_Identifier")]
        [global::Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        public String SetDeviceIdentifier { get; set; }

        /// <summary>
        /// Partner of SetDeviceIdentifier, with the underscores removed from the property name as
        /// in every pair here.
        /// </summary>
        [ColumnAttribute("Set_Device_Identifier_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Device_Identifier_CAIRS")]
        public String SetDeviceIdentifierCAIRS { get; set; }

        /// <summary>
        /// Nullable Guid, so a row without a value gives null. Reading .Value on that null throws
        /// InvalidOperationException, so check HasValue first.
        /// </summary>
        [ColumnAttribute("SwitchGUID")]
        [global::Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        /// <summary>
        /// Partner of SwitchGUID, of the same Guid? type.
        /// </summary>
        [ColumnAttribute("SwitchGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SwitchGUID_CAIRS")]
        public Guid? SwitchGUIDCAIRS { get; set; }

        /// <summary>
        /// Another nullable reference column. Its partner follows under the _CAIRS suffix.
        /// </summary>
        [ColumnAttribute("OrganizationGUID")]
        [global::Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [ColumnAttribute("OrganizationGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("OrganizationGUID_CAIRS")]
        public Guid? OrganizationGUIDCAIRS { get; set; }

        /// <summary>
        /// Guid? like the other reference columns, so null is the only marker for "no value".
        /// </summary>
        [ColumnAttribute("SubscriberGUID")]
        [global::Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        [ColumnAttribute("SubscriberGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SubscriberGUID_CAIRS")]
        public Guid? SubscriberGUIDCAIRS { get; set; }

        /// <summary>
        /// The column is spelled "TCOGuid" with lower-case letters, unlike most identifier columns
        /// here. The attribute string must keep that exact spelling, and the property copies it.
        /// </summary>
        [ColumnAttribute("TCOGuid")]
        [global::Unique.Lib.NPoco.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        /// <summary>
        /// Partner column "TCOGuid_CAIRS"; the property name drops the underscore and gives
        /// TCOGuidCAIRS.
        /// </summary>
        [ColumnAttribute("TCOGuid_CAIRS")]
        [global::Unique.Lib.NPoco.Column("TCOGuid_CAIRS")]
        public Guid? TCOGuidCAIRS { get; set; }

        /// <summary>
        /// Nullable Guid reference. Its partner follows in the usual order.
        /// </summary>
        [ColumnAttribute("SetTemplateGUID")]
        [global::Unique.Lib.NPoco.Column("SetTemplateGUID")]
        public Guid? SetTemplateGUID { get; set; }

        [ColumnAttribute("SetTemplateGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SetTemplateGUID_CAIRS")]
        public Guid? SetTemplateGUIDCAIRS { get; set; }

        /// <summary>
        /// Guid? pair member. The _CAIRS partner sits directly after it, as with every pair from
        /// SetMainGUID on.
        /// </summary>
        [ColumnAttribute("SetTypeGUID")]
        [global::Unique.Lib.NPoco.Column("SetTypeGUID")]
        public Guid? SetTypeGUID { get; set; }

        [ColumnAttribute("SetTypeGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SetTypeGUID_CAIRS")]
        public Guid? SetTypeGUIDCAIRS { get; set; }

        /// <summary>
        /// Plain string, with no length or format limit in this class. Whatever text the view
        /// returns is kept as it is.
        /// </summary>
        [ColumnAttribute("Port_Name")]
        [global::Unique.Lib.NPoco.Column("Port_Name")]
        public String PortName { get; set; }

        /// <summary>
        /// Partner of PortName. Null and "" compare unequal here, as in every string pair.
        /// </summary>
        [ColumnAttribute("Port_Name_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Port_Name_CAIRS")]
        public String PortNameCAIRS { get; set; }

        /// <summary>
        /// This column name has no underscore, so property and column share the same spelling. Only
        /// the partner drops an underscore.
        /// </summary>
        [ColumnAttribute("PortDescription")]
        [global::Unique.Lib.NPoco.Column("PortDescription")]
        public String PortDescription { get; set; }

        [ColumnAttribute("PortDescription_CAIRS")]
        [global::Unique.Lib.NPoco.Column("PortDescription_CAIRS")]
        public String PortDescriptionCAIRS { get; set; }

        /// <summary>
        /// Nullable Guid reference, followed by its partner of the same type.
        /// </summary>
        [ColumnAttribute("FeatureKeyMapGUID")]
        [global::Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
        public Guid? FeatureKeyMapGUID { get; set; }

        [ColumnAttribute("FeatureKeyMapGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("FeatureKeyMapGUID_CAIRS")]
        public Guid? FeatureKeyMapGUIDCAIRS { get; set; }

        /// <summary>
        /// Held as a string and not as a number, so ordering by it compares text. Under ordinal
        /// comparison "10" sorts before "9", because '1' comes before '9'.
        /// </summary>
        [ColumnAttribute("Trouble_Restoration_Priority")]
        [global::Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
        public String TroubleRestorationPriority { get; set; }

        /// <summary>
        /// Partner of TroubleRestorationPriority. It is also a string, so the two are compared as
        /// text.
        /// </summary>
        [ColumnAttribute("Trouble_Restoration_Priority_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Trouble_Restoration_Priority_CAIRS")]
        public String TroubleRestorationPriorityCAIRS { get; set; }

        /// <summary>
        /// Kept as text with no parsing or checking in this class. Two values that name the same
        /// address in different notation compare unequal with ==.
        /// </summary>
        [ColumnAttribute("IP_Address")]
        [global::Unique.Lib.NPoco.Column("IP_Address")]
        public String IPAddress { get; set; }

        /// <summary>
        /// Partner of IPAddress, with the same string comparison rules.
        /// </summary>
        [ColumnAttribute("IP_Address_CAIRS")]
        [global::Unique.Lib.NPoco.Column("IP_Address_CAIRS")]
        public String IPAddressCAIRS { get; set; }

        /// <summary>
        /// Stored as raw text. Differences in letter case or separators make == report a mismatch
        /// even when the underlying value is the same.
        /// </summary>
        [ColumnAttribute("MAC_Address")]
        [global::Unique.Lib.NPoco.Column("MAC_Address")]
        public String MACAddress { get; set; }

        [ColumnAttribute("MAC_Address_CAIRS")]
        [global::Unique.Lib.NPoco.Column("MAC_Address_CAIRS")]
        public String MACAddressCAIRS { get; set; }

        /// <summary>
        /// Start of twenty numbered string columns, 1 through 20, each followed by its _CAIRS
        /// partner. The property names strip the underscores, so Set_Misc_1 becomes SetMisc1 and
        /// Set_Misc_1_CAIRS becomes SetMisc1CAIRS.
        /// </summary>
        [ColumnAttribute("Set_Misc_1")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_1")]
        public String SetMisc1 { get; set; }

        [ColumnAttribute("Set_Misc_1_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_1_CAIRS")]
        public String SetMisc1CAIRS { get; set; }

        /// <summary>
        /// Second numbered column, with the same pattern and type as the first.
        /// </summary>
        [ColumnAttribute("Set_Misc_2")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_2")]
        public String SetMisc2 { get; set; }

        [ColumnAttribute("Set_Misc_2_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_2_CAIRS")]
        public String SetMisc2CAIRS { get; set; }

        /// <summary>
        /// Third numbered column, with its partner below.
        /// </summary>
        [ColumnAttribute("Set_Misc_3")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_3")]
        public String SetMisc3 { get; set; }

        [ColumnAttribute("Set_Misc_3_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_3_CAIRS")]
        public String SetMisc3CAIRS { get; set; }

        /// <summary>
        /// The numbered columns are separate members and not an array. Code that needs all twenty
        /// has to name each one or find them by reflection.
        /// </summary>
        [ColumnAttribute("Set_Misc_4")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_4")]
        public String SetMisc4 { get; set; }

        [ColumnAttribute("Set_Misc_4_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_4_CAIRS")]
        public String SetMisc4CAIRS { get; set; }

        [ColumnAttribute("Set_Misc_5")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_5")]
        public String SetMisc5 { get; set; }

        [ColumnAttribute("Set_Misc_5_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_5_CAIRS")]
        public String SetMisc5CAIRS { get; set; }

        /// <summary>
        /// Sixth numbered string column, with its partner right after.
        /// </summary>
        [ColumnAttribute("Set_Misc_6")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_6")]
        public String SetMisc6 { get; set; }

        [ColumnAttribute("Set_Misc_6_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_6_CAIRS")]
        public String SetMisc6CAIRS { get; set; }

        [ColumnAttribute("Set_Misc_7")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_7")]
        public String SetMisc7 { get; set; }

        [ColumnAttribute("Set_Misc_7_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_7_CAIRS")]
        public String SetMisc7CAIRS { get; set; }

        /// <summary>
        /// Eighth numbered column; same type and pairing as the rest of the run.
        /// </summary>
        [ColumnAttribute("Set_Misc_8")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_8")]
        public String SetMisc8 { get; set; }

        [ColumnAttribute("Set_Misc_8_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_8_CAIRS")]
        public String SetMisc8CAIRS { get; set; }

        [ColumnAttribute("Set_Misc_9")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_9")]
        public String SetMisc9 { get; set; }

        [ColumnAttribute("Set_Misc_9_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_9_CAIRS")]
        public String SetMisc9CAIRS { get; set; }

        /// <summary>
        /// First two-digit number in the run. Sorting these property names as text puts SetMisc10
        /// ahead of SetMisc2, so name-based ordering does not follow the column numbers.
        /// </summary>
        [ColumnAttribute("Set_Misc_10")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_10")]
        public String SetMisc10 { get; set; }

        /// <summary>
        /// Partner of SetMisc10; only the underscores are removed from the column name.
        /// </summary>
        [ColumnAttribute("Set_Misc_10_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_10_CAIRS")]
        public String SetMisc10CAIRS { get; set; }

        [ColumnAttribute("Set_Misc_11")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_11")]
        public String SetMisc11 { get; set; }

        [ColumnAttribute("Set_Misc_11_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_11_CAIRS")]
        public String SetMisc11CAIRS { get; set; }

        /// <summary>
        /// Twelfth numbered column.
        /// </summary>
        [ColumnAttribute("Set_Misc_12")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_12")]
        public String SetMisc12 { get; set; }

        [ColumnAttribute("Set_Misc_12_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_12_CAIRS")]
        public String SetMisc12CAIRS { get; set; }

        [ColumnAttribute("Set_Misc_13")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_13")]
        public String SetMisc13 { get; set; }

        [ColumnAttribute("Set_Misc_13_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_13_CAIRS")]
        public String SetMisc13CAIRS { get; set; }

        /// <summary>
        /// Fourteenth numbered column.
        /// </summary>
        [ColumnAttribute("Set_Misc_14")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_14")]
        public String SetMisc14 { get; set; }

        [ColumnAttribute("Set_Misc_14_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_14_CAIRS")]
        public String SetMisc14CAIRS { get; set; }

        [ColumnAttribute("Set_Misc_15")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_15")]
        public String SetMisc15 { get; set; }

        [ColumnAttribute("Set_Misc_15_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_15_CAIRS")]
        public String SetMisc15CAIRS { get; set; }

        /// <summary>
        /// Sixteenth numbered column, followed by its partner.
        /// </summary>
        [ColumnAttribute("Set_Misc_16")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_16")]
        public String SetMisc16 { get; set; }

        [ColumnAttribute("Set_Misc_16_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_16_CAIRS")]
        public String SetMisc16CAIRS { get; set; }

        [ColumnAttribute("Set_Misc_17")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_17")]
        public String SetMisc17 { get; set; }

        [ColumnAttribute("Set_Misc_17_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_17_CAIRS")]
        public String SetMisc17CAIRS { get; set; }

        /// <summary>
        /// Eighteenth numbered column.
        /// </summary>
        [ColumnAttribute("Set_Misc_18")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_18")]
        public String SetMisc18 { get; set; }

        [ColumnAttribute("Set_Misc_18_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_18_CAIRS")]
        public String SetMisc18CAIRS { get; set; }

        [ColumnAttribute("Set_Misc_19")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_19")]
        public String SetMisc19 { get; set; }

        [ColumnAttribute("Set_Misc_19_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_19_CAIRS")]
        public String SetMisc19CAIRS { get; set; }

        /// <summary>
        /// Last of the twenty numbered set columns. Adding a twenty-first means adding a plain and
        /// a _CAIRS property, each with both attributes carrying matching strings.
        /// </summary>
        [ColumnAttribute("Set_Misc_20")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_20")]
        public String SetMisc20 { get; set; }

        /// <summary>
        /// Partner of SetMisc20, closing the numbered run.
        /// </summary>
        [ColumnAttribute("Set_Misc_20_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Misc_20_CAIRS")]
        public String SetMisc20CAIRS { get; set; }

        /// <summary>
        /// String column whose column name and property name differ only by underscores.
        /// </summary>
        [ColumnAttribute("Set_Name_In_Switch")]
        [global::Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
        public String SetNameInSwitch { get; set; }

        [ColumnAttribute("Set_Name_In_Switch_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Set_Name_In_Switch_CAIRS")]
        public String SetNameInSwitchCAIRS { get; set; }

        /// <summary>
        /// Boolean? has three states: true, false and null. The check HybridDigital == true treats
        /// null as false, while HybridDigital != false treats null as true, so choose the test to
        /// match how a missing value should count.
        /// </summary>
        [ColumnAttribute("Hybrid_Digital")]
        [global::Unique.Lib.NPoco.Column("Hybrid_Digital")]
        public Boolean? HybridDigital { get; set; }

        /// <summary>
        /// Partner of HybridDigital. With lifted ==, null equals null but neither equals false.
        /// </summary>
        [ColumnAttribute("Hybrid_Digital_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Hybrid_Digital_CAIRS")]
        public Boolean? HybridDigitalCAIRS { get; set; }

        /// <summary>
        /// Int32? covers -2,147,483,648 through 2,147,483,647, with null held apart from 0.
        /// </summary>
        [ColumnAttribute("Primary_Number_Button")]
        [global::Unique.Lib.NPoco.Column("Primary_Number_Button")]
        public Int32? PrimaryNumberButton { get; set; }

        /// <summary>
        /// Partner of PrimaryNumberButton, of the same Int32? type.
        /// </summary>
        [ColumnAttribute("Primary_Number_Button_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Primary_Number_Button_CAIRS")]
        public Int32? PrimaryNumberButtonCAIRS { get; set; }

        /// <summary>
        /// First of two numbered coverage-path string columns, each paired with a _CAIRS partner.
        /// </summary>
        [ColumnAttribute("Coverage_Path_1")]
        [global::Unique.Lib.NPoco.Column("Coverage_Path_1")]
        public String CoveragePath1 { get; set; }

        [ColumnAttribute("Coverage_Path_1_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Coverage_Path_1_CAIRS")]
        public String CoveragePath1CAIRS { get; set; }

        /// <summary>
        /// Second coverage-path column; same type and pairing as the first.
        /// </summary>
        [ColumnAttribute("Coverage_Path_2")]
        [global::Unique.Lib.NPoco.Column("Coverage_Path_2")]
        public String CoveragePath2 { get; set; }

        [ColumnAttribute("Coverage_Path_2_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Coverage_Path_2_CAIRS")]
        public String CoveragePath2CAIRS { get; set; }

        /// <summary>
        /// Nullable Guid reference. A missing value comes back as null, not Guid.Empty.
        /// </summary>
        [ColumnAttribute("EmergencyResponseLocationGUID")]
        [global::Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
        public Guid? EmergencyResponseLocationGUID { get; set; }

        [ColumnAttribute("EmergencyResponseLocationGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID_CAIRS")]
        public Guid? EmergencyResponseLocationGUIDCAIRS { get; set; }

        /// <summary>
        /// Guid? pair member, with its partner directly after.
        /// </summary>
        [ColumnAttribute("SetButtonGUID")]
        [global::Unique.Lib.NPoco.Column("SetButtonGUID")]
        public Guid? SetButtonGUID { get; set; }

        [ColumnAttribute("SetButtonGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SetButtonGUID_CAIRS")]
        public Guid? SetButtonGUIDCAIRS { get; set; }

        /// <summary>
        /// Nullable here, unlike the non-nullable GUID key at the top of the class, so the two
        /// behave differently when no value is present.
        /// </summary>
        [ColumnAttribute("SetGUID")]
        [global::Unique.Lib.NPoco.Column("SetGUID")]
        public Guid? SetGUID { get; set; }

        [ColumnAttribute("SetGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SetGUID_CAIRS")]
        public Guid? SetGUIDCAIRS { get; set; }

        /// <summary>
        /// Byte? holds 0 through 255 or null. Assigning a wider integer needs a cast, which in the
        /// default unchecked context wraps: (byte)256 gives 0 and (byte)300 gives 44.
        /// </summary>
        [ColumnAttribute("Button_Number")]
        [global::Unique.Lib.NPoco.Column("Button_Number")]
        public Byte? ButtonNumber { get; set; }

        /// <summary>
        /// Partner of ButtonNumber, of the same Byte? type.
        /// </summary>
        [ColumnAttribute("Button_Number_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Button_Number_CAIRS")]
        public Byte? ButtonNumberCAIRS { get; set; }

        /// <summary>
        /// Byte? like ButtonNumber, so null is distinct from 0.
        /// </summary>
        [ColumnAttribute("Button_Type")]
        [global::Unique.Lib.NPoco.Column("Button_Type")]
        public Byte? ButtonType { get; set; }

        [ColumnAttribute("Button_Type_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Button_Type_CAIRS")]
        public Byte? ButtonTypeCAIRS { get; set; }

        /// <summary>
        /// Byte? column, with its _CAIRS partner right after.
        /// </summary>
        [ColumnAttribute("Button_Channel")]
        [global::Unique.Lib.NPoco.Column("Button_Channel")]
        public Byte? ButtonChannel { get; set; }

        [ColumnAttribute("Button_Channel_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Button_Channel_CAIRS")]
        public Byte? ButtonChannelCAIRS { get; set; }

        /// <summary>
        /// Nullable Guid reference, followed by its partner.
        /// </summary>
        [ColumnAttribute("DirectoryLineGUID")]
        [global::Unique.Lib.NPoco.Column("DirectoryLineGUID")]
        public Guid? DirectoryLineGUID { get; set; }

        [ColumnAttribute("DirectoryLineGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("DirectoryLineGUID_CAIRS")]
        public Guid? DirectoryLineGUIDCAIRS { get; set; }

        /// <summary>
        /// Kept as a string, so leading zeros survive: "0123" and "123" are different values and
        /// compare unequal.
        /// </summary>
        [ColumnAttribute("Directory_Number")]
        [global::Unique.Lib.NPoco.Column("Directory_Number")]
        public String DirectoryNumber { get; set; }

        /// <summary>
        /// Partner of DirectoryNumber, compared as text with the same rules.
        /// </summary>
        [ColumnAttribute("Directory_Number_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Number_CAIRS")]
        public String DirectoryNumberCAIRS { get; set; }

        /// <summary>
        /// Guid? pair member.
        /// </summary>
        [ColumnAttribute("PrimaryDirectoryLineListingGUID")]
        [global::Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
        public Guid? PrimaryDirectoryLineListingGUID { get; set; }

        [ColumnAttribute("PrimaryDirectoryLineListingGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
        public Guid? PrimaryDirectoryLineListingGUIDCAIRS { get; set; }

        /// <summary>
        /// A separate column from DirectoryLinePropertiesGUID further down. Each is bound by its
        /// own attribute string, and neither is derived from the other in this class.
        /// </summary>
        [ColumnAttribute("DirLinePropsGUID")]
        [global::Unique.Lib.NPoco.Column("DirLinePropsGUID")]
        public Guid? DirLinePropsGUID { get; set; }

        [ColumnAttribute("DirLinePropsGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("DirLinePropsGUID_CAIRS")]
        public Guid? DirLinePropsGUIDCAIRS { get; set; }

        /// <summary>
        /// String column, so any ordering by it is textual, as with TroubleRestorationPriority.
        /// </summary>
        [ColumnAttribute("Trouble_Priority")]
        [global::Unique.Lib.NPoco.Column("Trouble_Priority")]
        public String TroublePriority { get; set; }

        [ColumnAttribute("Trouble_Priority_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Trouble_Priority_CAIRS")]
        public String TroublePriorityCAIRS { get; set; }

        /// <summary>
        /// DateTime? column. Lifted comparisons return false whenever either side is null, so both
        /// null &lt; d and null &gt;= d are false. Test HasValue before relying on an ordering.
        /// </summary>
        [ColumnAttribute("Yearly_Audit_Date")]
        [global::Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
        public DateTime? YearlyAuditDate { get; set; }

        /// <summary>
        /// Partner of YearlyAuditDate. With lifted ==, two nulls compare equal, and a null against
        /// any date compares unequal.
        /// </summary>
        [ColumnAttribute("Yearly_Audit_Date_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Yearly_Audit_Date_CAIRS")]
        public DateTime? YearlyAuditDateCAIRS { get; set; }

        /// <summary>
        /// Nullable DateTime with the same comparison rules as YearlyAuditDate.
        /// </summary>
        [ColumnAttribute("Install_Date")]
        [global::Unique.Lib.NPoco.Column("Install_Date")]
        public DateTime? InstallDate { get; set; }

        /// <summary>
        /// Partner of InstallDate, of the same DateTime? type.
        /// </summary>
        [ColumnAttribute("Install_Date_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Install_Date_CAIRS")]
        public DateTime? InstallDateCAIRS { get; set; }

        /// <summary>
        /// Plain string column with its partner below.
        /// </summary>
        [ColumnAttribute("Personnel")]
        [global::Unique.Lib.NPoco.Column("Personnel")]
        public String Personnel { get; set; }

        [ColumnAttribute("Personnel_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Personnel_CAIRS")]
        public String PersonnelCAIRS { get; set; }

        [ColumnAttribute("Job_Description")]
        [global::Unique.Lib.NPoco.Column("Job_Description")]
        public String JobDescription { get; set; }

        [ColumnAttribute("Job_Description_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Job_Description_CAIRS")]
        public String JobDescriptionCAIRS { get; set; }

        /// <summary>
        /// String column; the underscore in the column name is dropped in the property name.
        /// </summary>
        [ColumnAttribute("Office_Symbol")]
        [global::Unique.Lib.NPoco.Column("Office_Symbol")]
        public String OfficeSymbol { get; set; }

        [ColumnAttribute("Office_Symbol_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Office_Symbol_CAIRS")]
        public String OfficeSymbolCAIRS { get; set; }

        /// <summary>
        /// Kept as free text with no format check here, so differently punctuated numbers compare
        /// unequal.
        /// </summary>
        [ColumnAttribute("Contact_Phone_Number")]
        [global::Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        public String ContactPhoneNumber { get; set; }

        [ColumnAttribute("Contact_Phone_Number_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Contact_Phone_Number_CAIRS")]
        public String ContactPhoneNumberCAIRS { get; set; }

        /// <summary>
        /// String column; column and property differ only by the underscore.
        /// </summary>
        [ColumnAttribute("Key_Word")]
        [global::Unique.Lib.NPoco.Column("Key_Word")]
        public String KeyWord { get; set; }

        [ColumnAttribute("Key_Word_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Key_Word_CAIRS")]
        public String KeyWordCAIRS { get; set; }

        /// <summary>
        /// First of three display-name string columns, each paired with a _CAIRS partner.
        /// </summary>
        [ColumnAttribute("Public_Display_Name")]
        [global::Unique.Lib.NPoco.Column("Public_Display_Name")]
        public String PublicDisplayName { get; set; }

        [ColumnAttribute("Public_Display_Name_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Public_Display_Name_CAIRS")]
        public String PublicDisplayNameCAIRS { get; set; }

        /// <summary>
        /// Second display-name column.
        /// </summary>
        [ColumnAttribute("Private_Display_Name")]
        [global::Unique.Lib.NPoco.Column("Private_Display_Name")]
        public String PrivateDisplayName { get; set; }

        [ColumnAttribute("Private_Display_Name_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Private_Display_Name_CAIRS")]
        public String PrivateDisplayNameCAIRS { get; set; }

        /// <summary>
        /// Third display-name column; same type and pairing.
        /// </summary>
        [ColumnAttribute("Long_Display_Name")]
        [global::Unique.Lib.NPoco.Column("Long_Display_Name")]
        public String LongDisplayName { get; set; }

        [ColumnAttribute("Long_Display_Name_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Long_Display_Name_CAIRS")]
        public String LongDisplayNameCAIRS { get; set; }

        /// <summary>
        /// Byte? column: 0 through 255, or null when the view gives no value.
        /// </summary>
        [ColumnAttribute("Publishing")]
        [global::Unique.Lib.NPoco.Column("Publishing")]
        public Byte? Publishing { get; set; }

        /// <summary>
        /// Partner of Publishing, of the same Byte? type.
        /// </summary>
        [ColumnAttribute("Publishing_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Publishing_CAIRS")]
        public Byte? PublishingCAIRS { get; set; }

        /// <summary>
        /// String column with its partner directly after.
        /// </summary>
        [ColumnAttribute("Alt_Number")]
        [global::Unique.Lib.NPoco.Column("Alt_Number")]
        public String AltNumber { get; set; }

        [ColumnAttribute("Alt_Number_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Alt_Number_CAIRS")]
        public String AltNumberCAIRS { get; set; }

        /// <summary>
        /// Start of ten numbered directory string columns, 1 through 10, each with a _CAIRS partner
        /// and named by the same underscore-stripping rule as the set columns.
        /// </summary>
        [ColumnAttribute("Directory_Misc_1")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_1")]
        public String DirectoryMisc1 { get; set; }

        [ColumnAttribute("Directory_Misc_1_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_1_CAIRS")]
        public String DirectoryMisc1CAIRS { get; set; }

        [ColumnAttribute("Directory_Misc_2")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_2")]
        public String DirectoryMisc2 { get; set; }

        [ColumnAttribute("Directory_Misc_2_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_2_CAIRS")]
        public String DirectoryMisc2CAIRS { get; set; }

        [ColumnAttribute("Directory_Misc_3")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_3")]
        public String DirectoryMisc3 { get; set; }

        [ColumnAttribute("Directory_Misc_3_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_3_CAIRS")]
        public String DirectoryMisc3CAIRS { get; set; }

        [ColumnAttribute("Directory_Misc_4")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_4")]
        public String DirectoryMisc4 { get; set; }

        [ColumnAttribute("Directory_Misc_4_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_4_CAIRS")]
        public String DirectoryMisc4CAIRS { get; set; }

        /// <summary>
        /// Fifth numbered directory column.
        /// </summary>
        [ColumnAttribute("Directory_Misc_5")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_5")]
        public String DirectoryMisc5 { get; set; }

        [ColumnAttribute("Directory_Misc_5_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_5_CAIRS")]
        public String DirectoryMisc5CAIRS { get; set; }

        [ColumnAttribute("Directory_Misc_6")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_6")]
        public String DirectoryMisc6 { get; set; }

        [ColumnAttribute("Directory_Misc_6_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_6_CAIRS")]
        public String DirectoryMisc6CAIRS { get; set; }

        [ColumnAttribute("Directory_Misc_7")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_7")]
        public String DirectoryMisc7 { get; set; }

        [ColumnAttribute("Directory_Misc_7_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_7_CAIRS")]
        public String DirectoryMisc7CAIRS { get; set; }

        [ColumnAttribute("Directory_Misc_8")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_8")]
        public String DirectoryMisc8 { get; set; }

        [ColumnAttribute("Directory_Misc_8_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_8_CAIRS")]
        public String DirectoryMisc8CAIRS { get; set; }

        [ColumnAttribute("Directory_Misc_9")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_9")]
        public String DirectoryMisc9 { get; set; }

        [ColumnAttribute("Directory_Misc_9_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_9_CAIRS")]
        public String DirectoryMisc9CAIRS { get; set; }

        /// <summary>
        /// Last numbered directory column, the only two-digit one in this run.
        /// </summary>
        [ColumnAttribute("Directory_Misc_10")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_10")]
        public String DirectoryMisc10 { get; set; }

        [ColumnAttribute("Directory_Misc_10_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Directory_Misc_10_CAIRS")]
        public String DirectoryMisc10CAIRS { get; set; }

        /// <summary>
        /// Byte? column: 0 through 255, with null held apart from 0.
        /// </summary>
        [ColumnAttribute("Call_Appearance_Number")]
        [global::Unique.Lib.NPoco.Column("Call_Appearance_Number")]
        public Byte? CallAppearanceNumber { get; set; }

        [ColumnAttribute("Call_Appearance_Number_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Call_Appearance_Number_CAIRS")]
        public Byte? CallAppearanceNumberCAIRS { get; set; }

        /// <summary>
        /// Typed Byte? and not Boolean?, so values other than 0 and 1 fit and are kept as they
        /// arrive.
        /// </summary>
        [ColumnAttribute("Active_Or_Suspended")]
        [global::Unique.Lib.NPoco.Column("Active_Or_Suspended")]
        public Byte? ActiveOrSuspended { get; set; }

        /// <summary>
        /// Partner of ActiveOrSuspended, of the same Byte? type.
        /// </summary>
        [ColumnAttribute("Active_Or_Suspended_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Active_Or_Suspended_CAIRS")]
        public Byte? ActiveOrSuspendedCAIRS { get; set; }

        /// <summary>
        /// A different column from DirLinePropsGUID above. Both are kept, each under its own
        /// attribute string.
        /// </summary>
        [ColumnAttribute("DirectoryLinePropertiesGUID")]
        [global::Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID")]
        public Guid? DirectoryLinePropertiesGUID { get; set; }

        [ColumnAttribute("DirectoryLinePropertiesGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID_CAIRS")]
        public Guid? DirectoryLinePropertiesGUIDCAIRS { get; set; }

        /// <summary>
        /// First in a group of class-of-service and class-of-restriction Guid? references, each
        /// followed by its _CAIRS partner.
        /// </summary>
        [ColumnAttribute("ClassOfServiceGUID")]
        [global::Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
        public Guid? ClassOfServiceGUID { get; set; }

        [ColumnAttribute("ClassOfServiceGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("ClassOfServiceGUID_CAIRS")]
        public Guid? ClassOfServiceGUIDCAIRS { get; set; }

        /// <summary>
        /// Nullable Guid reference within the same group.
        /// </summary>
        [ColumnAttribute("ClassOfServiceDataGUID")]
        [global::Unique.Lib.NPoco.Column("ClassOfServiceDataGUID")]
        public Guid? ClassOfServiceDataGUID { get; set; }

        [ColumnAttribute("ClassOfServiceDataGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("ClassOfServiceDataGUID_CAIRS")]
        public Guid? ClassOfServiceDataGUIDCAIRS { get; set; }

        [ColumnAttribute("ClassOfServiceVoiceGUID")]
        [global::Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID")]
        public Guid? ClassOfServiceVoiceGUID { get; set; }

        [ColumnAttribute("ClassOfServiceVoiceGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID_CAIRS")]
        public Guid? ClassOfServiceVoiceGUIDCAIRS { get; set; }

        /// <summary>
        /// First of the restriction references, with the same Guid? type and pairing.
        /// </summary>
        [ColumnAttribute("ClassOfRestrictionGUID")]
        [global::Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
        public Guid? ClassOfRestrictionGUID { get; set; }

        [ColumnAttribute("ClassOfRestrictionGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("ClassOfRestrictionGUID_CAIRS")]
        public Guid? ClassOfRestrictionGUIDCAIRS { get; set; }

        [ColumnAttribute("ClassOfRestrictionDataGUID")]
        [global::Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID")]
        public Guid? ClassOfRestrictionDataGUID { get; set; }

        [ColumnAttribute("ClassOfRestrictionDataGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID_CAIRS")]
        public Guid? ClassOfRestrictionDataGUIDCAIRS { get; set; }

        [ColumnAttribute("ClassOfRestrictionVoiceGUID")]
        [global::Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID")]
        public Guid? ClassOfRestrictionVoiceGUID { get; set; }

        [ColumnAttribute("ClassOfRestrictionVoiceGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
        public Guid? ClassOfRestrictionVoiceGUIDCAIRS { get; set; }

        /// <summary>
        /// First of two numbered speed-dial group references, both Guid? and both paired.
        /// </summary>
        [ColumnAttribute("SwitchSpeedDialGroup1GUID")]
        [global::Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID")]
        public Guid? SwitchSpeedDialGroup1GUID { get; set; }

        [ColumnAttribute("SwitchSpeedDialGroup1GUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
        public Guid? SwitchSpeedDialGroup1GUIDCAIRS { get; set; }

        /// <summary>
        /// Second speed-dial group reference.
        /// </summary>
        [ColumnAttribute("SwitchSpeedDialGroup2GUID")]
        [global::Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID")]
        public Guid? SwitchSpeedDialGroup2GUID { get; set; }

        [ColumnAttribute("SwitchSpeedDialGroup2GUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
        public Guid? SwitchSpeedDialGroup2GUIDCAIRS { get; set; }

        /// <summary>
        /// String column, with its partner right after.
        /// </summary>
        [ColumnAttribute("Customer_Group")]
        [global::Unique.Lib.NPoco.Column("Customer_Group")]
        public String CustomerGroup { get; set; }

        [ColumnAttribute("Customer_Group_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Customer_Group_CAIRS")]
        public String CustomerGroupCAIRS { get; set; }

        [ColumnAttribute("Customer_SubGroup")]
        [global::Unique.Lib.NPoco.Column("Customer_SubGroup")]
        public String CustomerSubGroup { get; set; }

        [ColumnAttribute("Customer_SubGroup_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Customer_SubGroup_CAIRS")]
        public String CustomerSubGroupCAIRS { get; set; }

        /// <summary>
        /// The column name has no underscore, so the property keeps it unchanged. Only the
        /// partner's name changes: CXGRP_CAIRS becomes CXGRPCAIRS.
        /// </summary>
        [ColumnAttribute("CXGRP")]
        [global::Unique.Lib.NPoco.Column("CXGRP")]
        public String CXGRP { get; set; }

        [ColumnAttribute("CXGRP_CAIRS")]
        [global::Unique.Lib.NPoco.Column("CXGRP_CAIRS")]
        public String CXGRPCAIRS { get; set; }

        /// <summary>
        /// Int32? column, so null differs from 0 and arithmetic on it gives null when it is null:
        /// RAX + 1 is null if RAX is null.
        /// </summary>
        [ColumnAttribute("RAX")]
        [global::Unique.Lib.NPoco.Column("RAX")]
        public Int32? RAX { get; set; }

        /// <summary>
        /// Partner of RAX, of the same Int32? type.
        /// </summary>
        [ColumnAttribute("RAX_CAIRS")]
        [global::Unique.Lib.NPoco.Column("RAX_CAIRS")]
        public Int32? RAXCAIRS { get; set; }

        [ColumnAttribute("Ring_Type")]
        [global::Unique.Lib.NPoco.Column("Ring_Type")]
        public String RingType { get; set; }

        [ColumnAttribute("Ring_Type_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Ring_Type_CAIRS")]
        public String RingTypeCAIRS { get; set; }

        /// <summary>
        /// An ordinary string column. Copy and serialization carry it like every other member.
        /// </summary>
        [ColumnAttribute("Password")]
        [global::Unique.Lib.NPoco.Column("Password")]
        public String Password { get; set; }

        [ColumnAttribute("Password_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Password_CAIRS")]
        public String PasswordCAIRS { get; set; }

        [ColumnAttribute("Profile")]
        [global::Unique.Lib.NPoco.Column("Profile")]
        public String Profile { get; set; }

        [ColumnAttribute("Profile_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Profile_CAIRS")]
        public String ProfileCAIRS { get; set; }

        /// <summary>
        /// Nullable Guid reference with its partner below.
        /// </summary>
        [ColumnAttribute("FeaturePackageGUID")]
        [global::Unique.Lib.NPoco.Column("FeaturePackageGUID")]
        public Guid? FeaturePackageGUID { get; set; }

        [ColumnAttribute("FeaturePackageGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("FeaturePackageGUID_CAIRS")]
        public Guid? FeaturePackageGUIDCAIRS { get; set; }

        /// <summary>
        /// Short column name used unchanged as the property name, with the _CAIRS partner next.
        /// </summary>
        [ColumnAttribute("ILNATT")]
        [global::Unique.Lib.NPoco.Column("ILNATT")]
        public String ILNATT { get; set; }

        [ColumnAttribute("ILNATT_CAIRS")]
        [global::Unique.Lib.NPoco.Column("ILNATT_CAIRS")]
        public String ILNATTCAIRS { get; set; }

        [ColumnAttribute("Zone")]
        [global::Unique.Lib.NPoco.Column("Zone")]
        public String Zone { get; set; }

        [ColumnAttribute("Zone_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Zone_CAIRS")]
        public String ZoneCAIRS { get; set; }

        [ColumnAttribute("Key_Dial_Tone_Feature")]
        [global::Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature")]
        public String KeyDialToneFeature { get; set; }

        [ColumnAttribute("Key_Dial_Tone_Feature_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature_CAIRS")]
        public String KeyDialToneFeatureCAIRS { get; set; }

        /// <summary>
        /// Guid? reference, distinct from ClassOfServiceGUID; each is bound by its own attribute
        /// string.
        /// </summary>
        [ColumnAttribute("COSNameGUID")]
        [global::Unique.Lib.NPoco.Column("COSNameGUID")]
        public Guid? COSNameGUID { get; set; }

        [ColumnAttribute("COSNameGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("COSNameGUID_CAIRS")]
        public Guid? COSNameGUIDCAIRS { get; set; }

        /// <summary>
        /// Guid? reference, distinct from ClassOfRestrictionGUID in the same way.
        /// </summary>
        [ColumnAttribute("CORNameGUID")]
        [global::Unique.Lib.NPoco.Column("CORNameGUID")]
        public Guid? CORNameGUID { get; set; }

        [ColumnAttribute("CORNameGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("CORNameGUID_CAIRS")]
        public Guid? CORNameGUIDCAIRS { get; set; }

        [ColumnAttribute("Hunt")]
        [global::Unique.Lib.NPoco.Column("Hunt")]
        public String Hunt { get; set; }

        [ColumnAttribute("Hunt_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Hunt_CAIRS")]
        public String HuntCAIRS { get; set; }

        /// <summary>
        /// First of a run of string columns with a SIP_ prefix, each followed by a _CAIRS partner.
        /// The property names drop the underscores, so SIP_Client_Type becomes SIPClientType.
        /// </summary>
        [ColumnAttribute("SIP_Client_Type")]
        [global::Unique.Lib.NPoco.Column("SIP_Client_Type")]
        public String SIPClientType { get; set; }

        [ColumnAttribute("SIP_Client_Type_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_Client_Type_CAIRS")]
        public String SIPClientTypeCAIRS { get; set; }

        [ColumnAttribute("SIP_EP_Name")]
        [global::Unique.Lib.NPoco.Column("SIP_EP_Name")]
        public String SIPEPName { get; set; }

        [ColumnAttribute("SIP_EP_Name_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_EP_Name_CAIRS")]
        public String SIPEPNameCAIRS { get; set; }

        [ColumnAttribute("SIP_VMG_Name")]
        [global::Unique.Lib.NPoco.Column("SIP_VMG_Name")]
        public String SIPVMGName { get; set; }

        [ColumnAttribute("SIP_VMG_Name_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_VMG_Name_CAIRS")]
        public String SIPVMGNameCAIRS { get; set; }

        /// <summary>
        /// SIP_DN becomes SIPDN once the underscore is removed; the partner is SIPDNCAIRS.
        /// </summary>
        [ColumnAttribute("SIP_DN")]
        [global::Unique.Lib.NPoco.Column("SIP_DN")]
        public String SIPDN { get; set; }

        [ColumnAttribute("SIP_DN_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_DN_CAIRS")]
        public String SIPDNCAIRS { get; set; }

        [ColumnAttribute("SIP_Time_Zone")]
        [global::Unique.Lib.NPoco.Column("SIP_Time_Zone")]
        public String SIPTimeZone { get; set; }

        [ColumnAttribute("SIP_Time_Zone_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_Time_Zone_CAIRS")]
        public String SIPTimeZoneCAIRS { get; set; }

        [ColumnAttribute("SIP_Location")]
        [global::Unique.Lib.NPoco.Column("SIP_Location")]
        public String SIPLocation { get; set; }

        [ColumnAttribute("SIP_Location_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_Location_CAIRS")]
        public String SIPLocationCAIRS { get; set; }

        [ColumnAttribute("SIP_Package")]
        [global::Unique.Lib.NPoco.Column("SIP_Package")]
        public String SIPPackage { get; set; }

        [ColumnAttribute("SIP_Package_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_Package_CAIRS")]
        public String SIPPackageCAIRS { get; set; }

        /// <summary>
        /// Kept as text with no parsing here, so differently written forms of the same value
        /// compare unequal.
        /// </summary>
        [ColumnAttribute("SIP_URI")]
        [global::Unique.Lib.NPoco.Column("SIP_URI")]
        public String SIPURI { get; set; }

        [ColumnAttribute("SIP_URI_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_URI_CAIRS")]
        public String SIPURICAIRS { get; set; }

        [ColumnAttribute("SIP_Sub_Domain")]
        [global::Unique.Lib.NPoco.Column("SIP_Sub_Domain")]
        public String SIPSubDomain { get; set; }

        [ColumnAttribute("SIP_Sub_Domain_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_Sub_Domain_CAIRS")]
        public String SIPSubDomainCAIRS { get; set; }

        [ColumnAttribute("SIP_Group_DN")]
        [global::Unique.Lib.NPoco.Column("SIP_Group_DN")]
        public String SIPGroupDN { get; set; }

        [ColumnAttribute("SIP_Group_DN_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_Group_DN_CAIRS")]
        public String SIPGroupDNCAIRS { get; set; }

        /// <summary>
        /// Last of the SIP_-prefixed string columns.
        /// </summary>
        [ColumnAttribute("SIP_Group_Type")]
        [global::Unique.Lib.NPoco.Column("SIP_Group_Type")]
        public String SIPGroupType { get; set; }

        [ColumnAttribute("SIP_Group_Type_CAIRS")]
        [global::Unique.Lib.NPoco.Column("SIP_Group_Type_CAIRS")]
        public String SIPGroupTypeCAIRS { get; set; }

        [ColumnAttribute("CICM_User")]
        [global::Unique.Lib.NPoco.Column("CICM_User")]
        public String CICMUser { get; set; }

        [ColumnAttribute("CICM_User_CAIRS")]
        [global::Unique.Lib.NPoco.Column("CICM_User_CAIRS")]
        public String CICMUserCAIRS { get; set; }

        [ColumnAttribute("Enterprise")]
        [global::Unique.Lib.NPoco.Column("Enterprise")]
        public String Enterprise { get; set; }

        [ColumnAttribute("Enterprise_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Enterprise_CAIRS")]
        public String EnterpriseCAIRS { get; set; }

        /// <summary>
        /// Nullable Guid reference, followed by its partner.
        /// </summary>
        [ColumnAttribute("LineClassCodeGUID")]
        [global::Unique.Lib.NPoco.Column("LineClassCodeGUID")]
        public Guid? LineClassCodeGUID { get; set; }

        [ColumnAttribute("LineClassCodeGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("LineClassCodeGUID_CAIRS")]
        public Guid? LineClassCodeGUIDCAIRS { get; set; }

        /// <summary>
        /// Separate from LineClassCodeGUID, with its own column string.
        /// </summary>
        [ColumnAttribute("DataLineClassCodeGUID")]
        [global::Unique.Lib.NPoco.Column("DataLineClassCodeGUID")]
        public Guid? DataLineClassCodeGUID { get; set; }

        [ColumnAttribute("DataLineClassCodeGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("DataLineClassCodeGUID_CAIRS")]
        public Guid? DataLineClassCodeGUIDCAIRS { get; set; }

        [ColumnAttribute("Switch_Hunt_Group")]
        [global::Unique.Lib.NPoco.Column("Switch_Hunt_Group")]
        public String SwitchHuntGroup { get; set; }

        [ColumnAttribute("Switch_Hunt_Group_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Switch_Hunt_Group_CAIRS")]
        public String SwitchHuntGroupCAIRS { get; set; }

        /// <summary>
        /// Short column name used as the property name, with the _CAIRS partner right after.
        /// </summary>
        [ColumnAttribute("LHK")]
        [global::Unique.Lib.NPoco.Column("LHK")]
        public String LHK { get; set; }

        [ColumnAttribute("LHK_CAIRS")]
        [global::Unique.Lib.NPoco.Column("LHK_CAIRS")]
        public String LHKCAIRS { get; set; }

        [ColumnAttribute("FDN")]
        [global::Unique.Lib.NPoco.Column("FDN")]
        public String FDN { get; set; }

        [ColumnAttribute("FDN_CAIRS")]
        [global::Unique.Lib.NPoco.Column("FDN_CAIRS")]
        public String FDNCAIRS { get; set; }

        [ColumnAttribute("DES")]
        [global::Unique.Lib.NPoco.Column("DES")]
        public String DES { get; set; }

        [ColumnAttribute("DES_CAIRS")]
        [global::Unique.Lib.NPoco.Column("DES_CAIRS")]
        public String DESCAIRS { get; set; }

        [ColumnAttribute("LNRS")]
        [global::Unique.Lib.NPoco.Column("LNRS")]
        public String LNRS { get; set; }

        [ColumnAttribute("LNRS_CAIRS")]
        [global::Unique.Lib.NPoco.Column("LNRS_CAIRS")]
        public String LNRSCAIRS { get; set; }

        [ColumnAttribute("LPK")]
        [global::Unique.Lib.NPoco.Column("LPK")]
        public String LPK { get; set; }

        [ColumnAttribute("LPK_CAIRS")]
        [global::Unique.Lib.NPoco.Column("LPK_CAIRS")]
        public String LPKCAIRS { get; set; }

        /// <summary>
        /// Byte? column: 0 through 255, or null.
        /// </summary>
        [ColumnAttribute("RCO")]
        [global::Unique.Lib.NPoco.Column("RCO")]
        public Byte? RCO { get; set; }

        /// <summary>
        /// Partner of RCO, of the same Byte? type.
        /// </summary>
        [ColumnAttribute("RCO_CAIRS")]
        [global::Unique.Lib.NPoco.Column("RCO_CAIRS")]
        public Byte? RCOCAIRS { get; set; }

        [ColumnAttribute("AST")]
        [global::Unique.Lib.NPoco.Column("AST")]
        public String AST { get; set; }

        [ColumnAttribute("AST_CAIRS")]
        [global::Unique.Lib.NPoco.Column("AST_CAIRS")]
        public String ASTCAIRS { get; set; }

        /// <summary>
        /// Byte? column, with null held apart from 0.
        /// </summary>
        [ColumnAttribute("IAPG")]
        [global::Unique.Lib.NPoco.Column("IAPG")]
        public Byte? IAPG { get; set; }

        [ColumnAttribute("IAPG_CAIRS")]
        [global::Unique.Lib.NPoco.Column("IAPG_CAIRS")]
        public Byte? IAPGCAIRS { get; set; }

        [ColumnAttribute("VoiceMail")]
        [global::Unique.Lib.NPoco.Column("VoiceMail")]
        public String VoiceMail { get; set; }

        [ColumnAttribute("VoiceMail_CAIRS")]
        [global::Unique.Lib.NPoco.Column("VoiceMail_CAIRS")]
        public String VoiceMailCAIRS { get; set; }

        /// <summary>
        /// Guid? reference, paired like the others.
        /// </summary>
        [ColumnAttribute("CallPickUpGroupMemberGUID")]
        [global::Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID")]
        public Guid? CallPickUpGroupMemberGUID { get; set; }

        [ColumnAttribute("CallPickUpGroupMemberGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
        public Guid? CallPickUpGroupMemberGUIDCAIRS { get; set; }

        /// <summary>
        /// Nullable group reference, separate from CallPickUpGroupMemberGUID.
        /// </summary>
        [ColumnAttribute("CallPickUpGroupGUID")]
        [global::Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
        public Guid? CallPickUpGroupGUID { get; set; }

        [ColumnAttribute("CallPickUpGroupGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("CallPickUpGroupGUID_CAIRS")]
        public Guid? CallPickUpGroupGUIDCAIRS { get; set; }

        [ColumnAttribute("CPU_Options")]
        [global::Unique.Lib.NPoco.Column("CPU_Options")]
        public String CPUOptions { get; set; }

        [ColumnAttribute("CPU_Options_CAIRS")]
        [global::Unique.Lib.NPoco.Column("CPU_Options_CAIRS")]
        public String CPUOptionsCAIRS { get; set; }

        /// <summary>
        /// Guid? reference with its partner below.
        /// </summary>
        [ColumnAttribute("IntercomGroupMemberGUID")]
        [global::Unique.Lib.NPoco.Column("IntercomGroupMemberGUID")]
        public Guid? IntercomGroupMemberGUID { get; set; }

        [ColumnAttribute("IntercomGroupMemberGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("IntercomGroupMemberGUID_CAIRS")]
        public Guid? IntercomGroupMemberGUIDCAIRS { get; set; }

        [ColumnAttribute("IntercomGroupGUID")]
        [global::Unique.Lib.NPoco.Column("IntercomGroupGUID")]
        public Guid? IntercomGroupGUID { get; set; }

        [ColumnAttribute("IntercomGroupGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("IntercomGroupGUID_CAIRS")]
        public Guid? IntercomGroupGUIDCAIRS { get; set; }

        [ColumnAttribute("Intercom_Address")]
        [global::Unique.Lib.NPoco.Column("Intercom_Address")]
        public String IntercomAddress { get; set; }

        [ColumnAttribute("Intercom_Address_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Intercom_Address_CAIRS")]
        public String IntercomAddressCAIRS { get; set; }

        /// <summary>
        /// The column is spelled "AcdGroupGUID" in mixed case; the attribute string must keep that
        /// exact spelling.
        /// </summary>
        [ColumnAttribute("AcdGroupGUID")]
        [global::Unique.Lib.NPoco.Column("AcdGroupGUID")]
        public Guid? AcdGroupGUID { get; set; }

        [ColumnAttribute("AcdGroupGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("AcdGroupGUID_CAIRS")]
        public Guid? AcdGroupGUIDCAIRS { get; set; }

        /// <summary>
        /// Plain string column named "Options", separate from the "CPU_Options" column above.
        /// </summary>
        [ColumnAttribute("Options")]
        [global::Unique.Lib.NPoco.Column("Options")]
        public String Options { get; set; }

        [ColumnAttribute("Options_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Options_CAIRS")]
        public String OptionsCAIRS { get; set; }

        [ColumnAttribute("LCC")]
        [global::Unique.Lib.NPoco.Column("LCC")]
        public String LCC { get; set; }

        [ColumnAttribute("LCC_CAIRS")]
        [global::Unique.Lib.NPoco.Column("LCC_CAIRS")]
        public String LCCCAIRS { get; set; }

        /// <summary>
        /// Typed Guid? even though the column name has no GUID suffix. The CLR type comes only from
        /// this declaration, so a change in the view's column type needs a matching change here and
        /// in the partner.
        /// </summary>
        [ColumnAttribute("Expansion_Module")]
        [global::Unique.Lib.NPoco.Column("Expansion_Module")]
        public Guid? ExpansionModule { get; set; }

        [ColumnAttribute("Expansion_Module_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Expansion_Module_CAIRS")]
        public Guid? ExpansionModuleCAIRS { get; set; }

        /// <summary>
        /// Int32? count column, separate from the Guid? ExpansionModule, with null held apart from
        /// 0.
        /// </summary>
        [ColumnAttribute("Expansion_Module_Count")]
        [global::Unique.Lib.NPoco.Column("Expansion_Module_Count")]
        public Int32? ExpansionModuleCount { get; set; }

        /// <summary>
        /// Partner of ExpansionModuleCount, of the same Int32? type.
        /// </summary>
        [ColumnAttribute("Expansion_Module_Count_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Expansion_Module_Count_CAIRS")]
        public Int32? ExpansionModuleCountCAIRS { get; set; }

        /// <summary>
        /// Nullable Guid reference, followed by floor, room and jack string columns, each paired.
        /// </summary>
        [ColumnAttribute("BuildingGUID")]
        [global::Unique.Lib.NPoco.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        [ColumnAttribute("BuildingGUID_CAIRS")]
        [global::Unique.Lib.NPoco.Column("BuildingGUID_CAIRS")]
        public Guid? BuildingGUIDCAIRS { get; set; }

        /// <summary>
        /// Kept as a string, so values such as "B1" or "02" are kept exactly as written.
        /// </summary>
        [ColumnAttribute("Floor")]
        [global::Unique.Lib.NPoco.Column("Floor")]
        public String Floor { get; set; }

        [ColumnAttribute("Floor_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Floor_CAIRS")]
        public String FloorCAIRS { get; set; }

        [ColumnAttribute("Room")]
        [global::Unique.Lib.NPoco.Column("Room")]
        public String Room { get; set; }

        [ColumnAttribute("Room_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Room_CAIRS")]
        public String RoomCAIRS { get; set; }

        [ColumnAttribute("Jack")]
        [global::Unique.Lib.NPoco.Column("Jack")]
        public String Jack { get; set; }

        [ColumnAttribute("Jack_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Jack_CAIRS")]
        public String JackCAIRS { get; set; }

        /// <summary>
        /// First of three numbered connectivity string columns, each with a _CAIRS partner.
        /// </summary>
        [ColumnAttribute("Connectivity_Misc_1")]
        [global::Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
        public String ConnectivityMisc1 { get; set; }

        [ColumnAttribute("Connectivity_Misc_1_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Connectivity_Misc_1_CAIRS")]
        public String ConnectivityMisc1CAIRS { get; set; }

        [ColumnAttribute("Connectivity_Misc_2")]
        [global::Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
        public String ConnectivityMisc2 { get; set; }

        [ColumnAttribute("Connectivity_Misc_2_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Connectivity_Misc_2_CAIRS")]
        public String ConnectivityMisc2CAIRS { get; set; }

        /// <summary>
        /// Third and last numbered connectivity column.
        /// </summary>
        [ColumnAttribute("Connectivity_Misc_3")]
        [global::Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
        public String ConnectivityMisc3 { get; set; }

        [ColumnAttribute("Connectivity_Misc_3_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Connectivity_Misc_3_CAIRS")]
        public String ConnectivityMisc3CAIRS { get; set; }

        [ColumnAttribute("BFTN")]
        [global::Unique.Lib.NPoco.Column("BFTN")]
        public String BFTN { get; set; }

        [ColumnAttribute("BFTN_CAIRS")]
        [global::Unique.Lib.NPoco.Column("BFTN_CAIRS")]
        public String BFTNCAIRS { get; set; }

        /// <summary>
        /// String column; it differs from the Byte? column Button_Channel in both name and type.
        /// </summary>
        [ColumnAttribute("Channel")]
        [global::Unique.Lib.NPoco.Column("Channel")]
        public String Channel { get; set; }

        [ColumnAttribute("Channel_CAIRS")]
        [global::Unique.Lib.NPoco.Column("Channel_CAIRS")]
        public String ChannelCAIRS { get; set; }

        /// <summary>
        /// Last pair of mapped columns. New columns go after this pair and before the marker below,
        /// each with both attributes carrying the same string, as every property here does.
        /// </summary>
        [ColumnAttribute("PrimaryExtension")]
        [global::Unique.Lib.NPoco.Column("PrimaryExtension")]
        public String PrimaryExtension { get; set; }

        /// <summary>
        /// Partner of PrimaryExtension and the last mapped property.
        /// </summary>
        [ColumnAttribute("PrimaryExtension_CAIRS")]
        [global::Unique.Lib.NPoco.Column("PrimaryExtension_CAIRS")]
        public String PrimaryExtensionCAIRS { get; set; }

        // DO_NOT_INSERT_COLUMNS_HERE

        #endregion public properties

        #region other methods

        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy of every backing field. Each member is a value
            // type, a nullable value type or an immutable string, so changing a property on the
            // copy never changes the original: after c = d.Copy(); c.Status = "x", d.Status is
            // unchanged. The copy keeps the same GUID. MemberwiseClone returns an object of the
            // caller's runtime type, either DTOBasic or a subclass, so the as cast does not yield
            // null.
            return MemberwiseClone() as DTOBasic;
        }


        #endregion other methods


    } // public class DTOBasic : IDTOBase

    // DO_NOT_USE_ADD_NEW_GENERIC_CLASSES_TO_THIS_FILE

} // namespace Unique.DTO.View.ConfiguredSetDataSyncView
