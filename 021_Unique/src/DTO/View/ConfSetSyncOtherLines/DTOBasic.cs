/*
 * Holds one row of ConfSetSyncOtherLines as a flat object whose public properties are all
 * auto-implemented get/set pairs, each bound to a column by two attributes: one read by the
 * Unique.Utilities reflection layer and one read by NPoco. After the first five columns, the
 * columns come in pairs: a plain column and a partner suffixed _CAIRS. The class keeps each pair
 * as two independent properties with no logic tying them together. No property validates, converts
 * or computes anything, so a value written by a reader or a caller is exactly what is read back.
 * Copy is the only method, and it returns a shallow memberwise duplicate of the instance.
 */
namespace Unique.DTO.View.ConfSetSyncOtherLines
{
    using System;
    using static Unique.Utilities.Extensions;
    using Unique.CoreBase.DTO;

    #region DTO_ConfSetSyncOtherLines

    /// <summary>
    /// Both table-name attributes carry the same literal and must stay in step: NPoco builds its
    /// SQL from TableName, and the reflection layer reads TableOrViewAttribute. Because of
    /// ExplicitColumns, NPoco maps only properties that carry a Column attribute, so a new property
    /// added without one is silently left out of reads and writes. Serializable lets runtime
    /// serializers that honour the attribute write out the instance's fields.
    /// </summary>
    [System.SerializableAttribute()]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ConfSetSyncOtherLines")]
    [Unique.Lib.NPoco.TableName("ConfSetSyncOtherLines")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        // Fields

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID
        {
            // Every getter and setter in the class is auto-implemented, so a read returns the last
            // value written, and no setter checks input, raises change notifications or touches
            // any other property.
            get;
            set;
        }

        /// <summary>
        /// SyncProjectGUID is non-nullable like GUID, so an instance made with new holds
        /// default(Guid) here until a value is assigned or loaded, and null can never be used to
        /// mean unset.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SyncProjectGUID")]
        [Unique.Lib.NPoco.Column("SyncProjectGUID")]
        public Guid SyncProjectGUID
        {
            get;
            set;
        }

        /// <summary>
        /// Processing_State is a plain byte with a range of 0 to 255 and a default of 0. Assigning
        /// an int needs an explicit cast: in an unchecked context (byte)256 becomes 0 and (byte)300
        /// becomes 44, while a checked context throws OverflowException instead.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Processing_State")]
        [Unique.Lib.NPoco.Column("Processing_State")]
        public byte ProcessingState
        {
            get;
            set;
        }

        /// <summary>
        /// Record_State has the same byte range and default of 0 as ProcessingState, but it is a
        /// separate column, and nothing in this class keeps the two consistent with each other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Record_State")]
        [Unique.Lib.NPoco.Column("Record_State")]
        public byte RecordState
        {
            get;
            set;
        }

        /// <summary>
        /// Status is the last unpaired column and is a string, so null and an empty string are two
        /// different stored values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public string Status
        {
            get;
            set;
        }

        /// <summary>
        /// SetMainGUID is nullable, so null marks a missing value and is distinct from every Guid.
        /// Reading .Value while it is null throws InvalidOperationException, so check HasValue or
        /// use GetValueOrDefault first.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetMainGUID")]
        [Unique.Lib.NPoco.Column("SetMainGUID")]
        public Guid? SetMainGUID
        {
            get;
            set;
        }

        /// <summary>
        /// SetMainGUID_CAIRS drops the underscore that the column name has, so the mapping depends
        /// only on the attribute strings. Renaming the C# property leaves the column unchanged, but
        /// editing one attribute string without the other splits the two mappers.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetMainGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SetMainGUID_CAIRS")]
        public Guid? SetMainGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// When SiteGUID is compared with SiteGUIDCAIRS using ==, two nulls compare equal and a
        /// null against any value compares unequal. Lifted equality on Guid? behaves this way
        /// without any code in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID
        {
            get;
            set;
        }

        /// <summary>
        /// SiteGUID_CAIRS may be null while SiteGUID has a value, or the reverse; no invariant
        /// between the pair is kept here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SiteGUID_CAIRS")]
        public Guid? SiteGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Set_Device_Identifier is a string with no length limit, trimming or format check in this
        /// class. Whatever a database read returns, including null, lands here unchanged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Device_Identifier")]
        [Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        public string SetDeviceIdentifier
        {
            get;
            set;
        }

        /// <summary>
        /// String == between SetDeviceIdentifier and this partner is ordinal and case-sensitive, so
        /// "a1" and "A1" are unequal, and " a1" with a leading space is unequal to "a1".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Device_Identifier_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Device_Identifier_CAIRS")]
        public string SetDeviceIdentifierCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SwitchGUID stores only an identifier; this class holds no reference to a related object,
        /// so any lookup through this key happens outside it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID
        {
            get;
            set;
        }

        /// <summary>
        /// SwitchGUID_CAIRS follows the same nullable rules as SwitchGUID and is mapped to its own
        /// column name literal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SwitchGUID_CAIRS")]
        public Guid? SwitchGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// OrganizationGUID is a nullable key; a new instance starts with it null, not with
        /// default(Guid), because its type is Guid?.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID
        {
            get;
            set;
        }

        /// <summary>
        /// The partner column for OrganizationGUID; the _CAIRS suffix appears in the column literal
        /// and only as CAIRS, without the underscore, in the property name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("OrganizationGUID_CAIRS")]
        public Guid? OrganizationGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SubscriberGUID is a nullable key with no range or existence check here, so any Guid, or
        /// null, is accepted.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID
        {
            get;
            set;
        }

        /// <summary>
        /// SubscriberGUID_CAIRS mirrors SubscriberGUID in type and is filled independently by the
        /// mapper.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SubscriberGUID_CAIRS")]
        public Guid? SubscriberGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// TCOGuid keeps mixed-case Guid in both its column literal and its property name, unlike
        /// most keys here, so searches for the column by exact name must match that casing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid")]
        [Unique.Lib.NPoco.Column("TCOGuid")]
        public Guid? TCOGuid
        {
            get;
            set;
        }

        /// <summary>
        /// TCOGuid_CAIRS keeps the same casing as TCOGuid, and its property name again drops the
        /// underscore before CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid_CAIRS")]
        [Unique.Lib.NPoco.Column("TCOGuid_CAIRS")]
        public Guid? TCOGuidCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetTemplateGUID is a nullable key; when it is null, code that dereferences .Value
        /// throws, so HasValue should guard any use.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTemplateGUID")]
        [Unique.Lib.NPoco.Column("SetTemplateGUID")]
        public Guid? SetTemplateGUID
        {
            get;
            set;
        }

        /// <summary>
        /// SetTemplateGUID_CAIRS is the partner column for SetTemplateGUID and is equally free to
        /// be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTemplateGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SetTemplateGUID_CAIRS")]
        public Guid? SetTemplateGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetTypeGUID and SetTemplateGUID are separate columns; this class derives neither from
        /// the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTypeGUID")]
        [Unique.Lib.NPoco.Column("SetTypeGUID")]
        public Guid? SetTypeGUID
        {
            get;
            set;
        }

        /// <summary>
        /// SetTypeGUID_CAIRS holds the partner value for SetTypeGUID, mapped through its own
        /// literal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTypeGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SetTypeGUID_CAIRS")]
        public Guid? SetTypeGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// PortGUID is the key column; the related text sits in PortDescription, and nothing here
        /// checks that the two agree.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PortGUID")]
        [Unique.Lib.NPoco.Column("PortGUID")]
        public Guid? PortGUID
        {
            get;
            set;
        }

        /// <summary>
        /// PortGUID_CAIRS is the partner of PortGUID, with the same Guid? type and the same null
        /// rules.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PortGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("PortGUID_CAIRS")]
        public Guid? PortGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// PortDescription is a string, so an empty description and a missing one (null) remain
        /// distinguishable after a round trip through this object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PortDescription")]
        [Unique.Lib.NPoco.Column("PortDescription")]
        public string PortDescription
        {
            get;
            set;
        }

        /// <summary>
        /// PortDescription_CAIRS is compared ordinally if == is used against PortDescription;
        /// culture-aware or case-insensitive comparison needs an explicit StringComparison.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PortDescription_CAIRS")]
        [Unique.Lib.NPoco.Column("PortDescription_CAIRS")]
        public string PortDescriptionCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// FeatureKeyMapGUID is a nullable key mapped by name through both attributes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureKeyMapGUID")]
        [Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
        public Guid? FeatureKeyMapGUID
        {
            get;
            set;
        }

        /// <summary>
        /// FeatureKeyMapGUID_CAIRS is the partner of FeatureKeyMapGUID and is independent of it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureKeyMapGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("FeatureKeyMapGUID_CAIRS")]
        public Guid? FeatureKeyMapGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Trouble_Restoration_Priority is typed string, not a number, so ordering values as text
        /// puts "10" before "9".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Restoration_Priority")]
        [Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority
        {
            get;
            set;
        }

        /// <summary>
        /// TroubleRestorationPriorityCAIRS has the same string semantics as
        /// TroubleRestorationPriority: no parsing or numeric check happens here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Restoration_Priority_CAIRS")]
        [Unique.Lib.NPoco.Column("Trouble_Restoration_Priority_CAIRS")]
        public string TroubleRestorationPriorityCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// IP_Address is held as a string with no parsing, so any text, including malformed or
        /// empty text, is stored as given.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IP_Address")]
        [Unique.Lib.NPoco.Column("IP_Address")]
        public string IPAddress
        {
            get;
            set;
        }

        /// <summary>
        /// IPAddressCAIRS is also raw text, so two addresses written differently, such as with and
        /// without leading zeros, compare unequal under string ==.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IP_Address_CAIRS")]
        [Unique.Lib.NPoco.Column("IP_Address_CAIRS")]
        public string IPAddressCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// MAC_Address is a plain string; separators and letter case are kept exactly as supplied,
        /// so "AA-BB" and "aa:bb" never compare equal here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("MAC_Address")]
        [Unique.Lib.NPoco.Column("MAC_Address")]
        public string MACAddress
        {
            get;
            set;
        }

        /// <summary>
        /// MACAddressCAIRS is the partner column for MACAddress, with the same raw-string handling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("MAC_Address_CAIRS")]
        [Unique.Lib.NPoco.Column("MAC_Address_CAIRS")]
        public string MACAddressCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are twenty string columns, each with a _CAIRS partner,
        /// forty properties in all. The digit follows an underscore in each column name but not in
        /// the property name, so SetMisc1 maps to Set_Misc_1.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_1")]
        [Unique.Lib.NPoco.Column("Set_Misc_1")]
        public string SetMisc1
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc1CAIRS maps to Set_Misc_1_CAIRS; in both the column and the property, the suffix
        /// comes after the digit.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_1_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_1_CAIRS")]
        public string SetMisc1CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Nothing in this class gives meaning to any numbered misc slot, so SetMisc2 is free-form
        /// text whose use is set by the code that reads and writes it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_2")]
        [Unique.Lib.NPoco.Column("Set_Misc_2")]
        public string SetMisc2
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc2CAIRS maps to Set_Misc_2_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_2_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_2_CAIRS")]
        public string SetMisc2CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc3 takes any string, including null, with no length cap in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_3")]
        [Unique.Lib.NPoco.Column("Set_Misc_3")]
        public string SetMisc3
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc3CAIRS maps to Set_Misc_3_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_3_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_3_CAIRS")]
        public string SetMisc3CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc4 follows the same pattern; adding or removing a misc slot means adding or
        /// removing both attributes and the matching partner.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_4")]
        [Unique.Lib.NPoco.Column("Set_Misc_4")]
        public string SetMisc4
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc4CAIRS maps to Set_Misc_4_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_4_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_4_CAIRS")]
        public string SetMisc4CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc5 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_5")]
        [Unique.Lib.NPoco.Column("Set_Misc_5")]
        public string SetMisc5
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc5CAIRS maps to Set_Misc_5_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_5_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_5_CAIRS")]
        public string SetMisc5CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc6 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_6")]
        [Unique.Lib.NPoco.Column("Set_Misc_6")]
        public string SetMisc6
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc6CAIRS maps to Set_Misc_6_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_6_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_6_CAIRS")]
        public string SetMisc6CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc7 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_7")]
        [Unique.Lib.NPoco.Column("Set_Misc_7")]
        public string SetMisc7
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc7CAIRS maps to Set_Misc_7_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_7_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_7_CAIRS")]
        public string SetMisc7CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc8 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_8")]
        [Unique.Lib.NPoco.Column("Set_Misc_8")]
        public string SetMisc8
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc8CAIRS maps to Set_Misc_8_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_8_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_8_CAIRS")]
        public string SetMisc8CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc9 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_9")]
        [Unique.Lib.NPoco.Column("Set_Misc_9")]
        public string SetMisc9
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc9CAIRS maps to Set_Misc_9_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_9_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_9_CAIRS")]
        public string SetMisc9CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// From SetMisc10 on, the numbers have two digits, so a text sort of the property names
        /// places SetMisc10 before SetMisc2.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_10")]
        [Unique.Lib.NPoco.Column("Set_Misc_10")]
        public string SetMisc10
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc10CAIRS maps to Set_Misc_10_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_10_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_10_CAIRS")]
        public string SetMisc10CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc11 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_11")]
        [Unique.Lib.NPoco.Column("Set_Misc_11")]
        public string SetMisc11
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc11CAIRS maps to Set_Misc_11_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_11_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_11_CAIRS")]
        public string SetMisc11CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc12 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_12")]
        [Unique.Lib.NPoco.Column("Set_Misc_12")]
        public string SetMisc12
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc12CAIRS maps to Set_Misc_12_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_12_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_12_CAIRS")]
        public string SetMisc12CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc13 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_13")]
        [Unique.Lib.NPoco.Column("Set_Misc_13")]
        public string SetMisc13
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc13CAIRS maps to Set_Misc_13_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_13_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_13_CAIRS")]
        public string SetMisc13CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc14 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_14")]
        [Unique.Lib.NPoco.Column("Set_Misc_14")]
        public string SetMisc14
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc14CAIRS maps to Set_Misc_14_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_14_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_14_CAIRS")]
        public string SetMisc14CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc15 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_15")]
        [Unique.Lib.NPoco.Column("Set_Misc_15")]
        public string SetMisc15
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc15CAIRS maps to Set_Misc_15_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_15_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_15_CAIRS")]
        public string SetMisc15CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc16 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_16")]
        [Unique.Lib.NPoco.Column("Set_Misc_16")]
        public string SetMisc16
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc16CAIRS maps to Set_Misc_16_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_16_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_16_CAIRS")]
        public string SetMisc16CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc17 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_17")]
        [Unique.Lib.NPoco.Column("Set_Misc_17")]
        public string SetMisc17
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc17CAIRS maps to Set_Misc_17_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_17_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_17_CAIRS")]
        public string SetMisc17CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc18 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_18")]
        [Unique.Lib.NPoco.Column("Set_Misc_18")]
        public string SetMisc18
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc18CAIRS maps to Set_Misc_18_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_18_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_18_CAIRS")]
        public string SetMisc18CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc19 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_19")]
        [Unique.Lib.NPoco.Column("Set_Misc_19")]
        public string SetMisc19
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc19CAIRS maps to Set_Misc_19_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_19_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_19_CAIRS")]
        public string SetMisc19CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc20 is the last of the twenty numbered set misc columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_20")]
        [Unique.Lib.NPoco.Column("Set_Misc_20")]
        public string SetMisc20
        {
            get;
            set;
        }

        /// <summary>
        /// SetMisc20CAIRS closes the forty-property misc block by mapping to Set_Misc_20_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_20_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Misc_20_CAIRS")]
        public string SetMisc20CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Set_Name_In_Switch is free text; switch-related keys are held separately in SwitchGUID,
        /// and this class does not cross-check them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Name_In_Switch")]
        [Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
        public string SetNameInSwitch
        {
            get;
            set;
        }

        /// <summary>
        /// SetNameInSwitchCAIRS is the partner column for SetNameInSwitch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Name_In_Switch_CAIRS")]
        [Unique.Lib.NPoco.Column("Set_Name_In_Switch_CAIRS")]
        public string SetNameInSwitchCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Hybrid_Digital is bool?, so it has three states: true, false and null. A test such as if
        /// (HybridDigital == true) treats null the same as false, while HybridDigital.Value throws
        /// on null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Hybrid_Digital")]
        [Unique.Lib.NPoco.Column("Hybrid_Digital")]
        public bool? HybridDigital
        {
            get;
            set;
        }

        /// <summary>
        /// HybridDigitalCAIRS carries the same three states, so true against null compares unequal
        /// under ==.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Hybrid_Digital_CAIRS")]
        [Unique.Lib.NPoco.Column("Hybrid_Digital_CAIRS")]
        public bool? HybridDigitalCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Primary_Number_Button is int?, with a range of -2,147,483,648 to 2,147,483,647 or null.
        /// Negative numbers are accepted because no setter checks the range.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number_Button")]
        [Unique.Lib.NPoco.Column("Primary_Number_Button")]
        public int? PrimaryNumberButton
        {
            get;
            set;
        }

        /// <summary>
        /// PrimaryNumberButtonCAIRS has the same int? type and range as PrimaryNumberButton.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number_Button_CAIRS")]
        [Unique.Lib.NPoco.Column("Primary_Number_Button_CAIRS")]
        public int? PrimaryNumberButtonCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Coverage_Path_1 and Coverage_Path_2 are separate string columns; the class imposes no
        /// order or dependency between them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_1")]
        [Unique.Lib.NPoco.Column("Coverage_Path_1")]
        public string CoveragePath1
        {
            get;
            set;
        }

        /// <summary>
        /// CoveragePath1CAIRS is the partner column for CoveragePath1.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_1_CAIRS")]
        [Unique.Lib.NPoco.Column("Coverage_Path_1_CAIRS")]
        public string CoveragePath1CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// CoveragePath2 may be set while CoveragePath1 is null; nothing here forbids that.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_2")]
        [Unique.Lib.NPoco.Column("Coverage_Path_2")]
        public string CoveragePath2
        {
            get;
            set;
        }

        /// <summary>
        /// CoveragePath2CAIRS is the partner column for CoveragePath2.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_2_CAIRS")]
        [Unique.Lib.NPoco.Column("Coverage_Path_2_CAIRS")]
        public string CoveragePath2CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// EmergencyResponseLocationGUID is a nullable key with the usual HasValue-before-Value
        /// rule.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EmergencyResponseLocationGUID")]
        [Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
        public Guid? EmergencyResponseLocationGUID
        {
            get;
            set;
        }

        /// <summary>
        /// EmergencyResponseLocationGUIDCAIRS is the partner column, mapped through its own
        /// literal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EmergencyResponseLocationGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID_CAIRS")]
        public Guid? EmergencyResponseLocationGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetButtonGUID is a nullable key; the button number, type and channel further down are
        /// separate byte? columns that this class does not tie to it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetButtonGUID")]
        [Unique.Lib.NPoco.Column("SetButtonGUID")]
        public Guid? SetButtonGUID
        {
            get;
            set;
        }

        /// <summary>
        /// SetButtonGUIDCAIRS is the partner column for SetButtonGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetButtonGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SetButtonGUID_CAIRS")]
        public Guid? SetButtonGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SetGUID is nullable, unlike the non-nullable GUID at the top, so the two keys follow
        /// different null rules.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetGUID")]
        [Unique.Lib.NPoco.Column("SetGUID")]
        public Guid? SetGUID
        {
            get;
            set;
        }

        /// <summary>
        /// SetGUIDCAIRS is the partner column for SetGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SetGUID_CAIRS")]
        public Guid? SetGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Button_Number is byte?, so it holds 0 to 255 or null. Assigning the int 300 needs a
        /// cast, which in an unchecked context stores 44, because 300 minus 256 is 44.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public byte? ButtonNumber
        {
            get;
            set;
        }

        /// <summary>
        /// ButtonNumberCAIRS has the same byte? range as ButtonNumber.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number_CAIRS")]
        [Unique.Lib.NPoco.Column("Button_Number_CAIRS")]
        public byte? ButtonNumberCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Button_Type is a byte? code with no enum attached here, so any of its 256 values is
        /// accepted.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Type")]
        [Unique.Lib.NPoco.Column("Button_Type")]
        public byte? ButtonType
        {
            get;
            set;
        }

        /// <summary>
        /// ButtonTypeCAIRS is the partner column for ButtonType.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Type_CAIRS")]
        [Unique.Lib.NPoco.Column("Button_Type_CAIRS")]
        public byte? ButtonTypeCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Button_Channel is byte?, from 0 to 255 or null, and is not range-checked against any
        /// channel count.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Channel")]
        [Unique.Lib.NPoco.Column("Button_Channel")]
        public byte? ButtonChannel
        {
            get;
            set;
        }

        /// <summary>
        /// ButtonChannelCAIRS is the partner column for ButtonChannel.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Channel_CAIRS")]
        [Unique.Lib.NPoco.Column("Button_Channel_CAIRS")]
        public byte? ButtonChannelCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryLineGUID is a nullable key, independent of the listing and property keys that
        /// follow.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
        [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
        public Guid? DirectoryLineGUID
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryLineGUIDCAIRS is the partner column for DirectoryLineGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("DirectoryLineGUID_CAIRS")]
        public Guid? DirectoryLineGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// NumberPlanListingGUID is a nullable key mapped by name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID
        {
            get;
            set;
        }

        /// <summary>
        /// NumberPlanListingGUIDCAIRS is the partner column for NumberPlanListingGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID_CAIRS")]
        public Guid? NumberPlanListingGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// PrimaryDirectoryLineListingGUID is a nullable key with its own column, separate from
        /// NumberPlanListingGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryDirectoryLineListingGUID")]
        [Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
        public Guid? PrimaryDirectoryLineListingGUID
        {
            get;
            set;
        }

        /// <summary>
        /// PrimaryDirectoryLineListingGUIDCAIRS is the partner column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryDirectoryLineListingGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
        public Guid? PrimaryDirectoryLineListingGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirLinePropsGUID and DirectoryLinePropertiesGUID, further down, are two distinct
        /// columns, both Guid?. Nothing in this class keeps them equal, so update whichever one the
        /// calling code actually reads.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirLinePropsGUID")]
        [Unique.Lib.NPoco.Column("DirLinePropsGUID")]
        public Guid? DirLinePropsGUID
        {
            get;
            set;
        }

        /// <summary>
        /// DirLinePropsGUIDCAIRS is the partner column for DirLinePropsGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirLinePropsGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("DirLinePropsGUID_CAIRS")]
        public Guid? DirLinePropsGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Trouble_Priority is a separate string column from Trouble_Restoration_Priority; the two
        /// are never derived from each other here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Priority")]
        [Unique.Lib.NPoco.Column("Trouble_Priority")]
        public string TroublePriority
        {
            get;
            set;
        }

        /// <summary>
        /// TroublePriorityCAIRS is the partner column for TroublePriority.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Priority_CAIRS")]
        [Unique.Lib.NPoco.Column("Trouble_Priority_CAIRS")]
        public string TroublePriorityCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Yearly_Audit_Date is DateTime?. This class keeps whatever Kind the value arrives with
        /// and performs no local-to-UTC conversion, so comparisons across Kinds compare raw ticks.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Yearly_Audit_Date")]
        [Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
        public DateTime? YearlyAuditDate
        {
            get;
            set;
        }

        /// <summary>
        /// YearlyAuditDateCAIRS is the partner date; == between two DateTime? values ignores Kind
        /// and is true when both are null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Yearly_Audit_Date_CAIRS")]
        [Unique.Lib.NPoco.Column("Yearly_Audit_Date_CAIRS")]
        public DateTime? YearlyAuditDateCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Install_Date is DateTime? and follows the same no-conversion rule as YearlyAuditDate.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date")]
        [Unique.Lib.NPoco.Column("Install_Date")]
        public DateTime? InstallDate
        {
            get;
            set;
        }

        /// <summary>
        /// InstallDateCAIRS is the partner column for InstallDate.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date_CAIRS")]
        [Unique.Lib.NPoco.Column("Install_Date_CAIRS")]
        public DateTime? InstallDateCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Personnel is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Personnel")]
        [Unique.Lib.NPoco.Column("Personnel")]
        public string Personnel
        {
            get;
            set;
        }

        /// <summary>
        /// PersonnelCAIRS is the partner column for Personnel.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Personnel_CAIRS")]
        [Unique.Lib.NPoco.Column("Personnel_CAIRS")]
        public string PersonnelCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Job_Description is a plain string column with no length cap here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Job_Description")]
        [Unique.Lib.NPoco.Column("Job_Description")]
        public string JobDescription
        {
            get;
            set;
        }

        /// <summary>
        /// JobDescriptionCAIRS is the partner column for JobDescription.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Job_Description_CAIRS")]
        [Unique.Lib.NPoco.Column("Job_Description_CAIRS")]
        public string JobDescriptionCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Office_Symbol is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Office_Symbol")]
        [Unique.Lib.NPoco.Column("Office_Symbol")]
        public string OfficeSymbol
        {
            get;
            set;
        }

        /// <summary>
        /// OfficeSymbolCAIRS is the partner column for OfficeSymbol.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Office_Symbol_CAIRS")]
        [Unique.Lib.NPoco.Column("Office_Symbol_CAIRS")]
        public string OfficeSymbolCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Contact_Phone_Number is stored as text, so formatting such as spaces or dashes is
        /// preserved and affects equality.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Contact_Phone_Number")]
        [Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber
        {
            get;
            set;
        }

        /// <summary>
        /// ContactPhoneNumberCAIRS is the partner column for ContactPhoneNumber.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Contact_Phone_Number_CAIRS")]
        [Unique.Lib.NPoco.Column("Contact_Phone_Number_CAIRS")]
        public string ContactPhoneNumberCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Key_Word is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Word")]
        [Unique.Lib.NPoco.Column("Key_Word")]
        public string KeyWord
        {
            get;
            set;
        }

        /// <summary>
        /// KeyWordCAIRS is the partner column for KeyWord.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Word_CAIRS")]
        [Unique.Lib.NPoco.Column("Key_Word_CAIRS")]
        public string KeyWordCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Public_Display_Name, Private_Display_Name and Long_Display_Name are three independent
        /// string columns; none is computed from another.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Public_Display_Name")]
        [Unique.Lib.NPoco.Column("Public_Display_Name")]
        public string PublicDisplayName
        {
            get;
            set;
        }

        /// <summary>
        /// PublicDisplayNameCAIRS is the partner column for PublicDisplayName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Public_Display_Name_CAIRS")]
        [Unique.Lib.NPoco.Column("Public_Display_Name_CAIRS")]
        public string PublicDisplayNameCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// PrivateDisplayName is stored and returned unchanged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Private_Display_Name")]
        [Unique.Lib.NPoco.Column("Private_Display_Name")]
        public string PrivateDisplayName
        {
            get;
            set;
        }

        /// <summary>
        /// PrivateDisplayNameCAIRS is the partner column for PrivateDisplayName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Private_Display_Name_CAIRS")]
        [Unique.Lib.NPoco.Column("Private_Display_Name_CAIRS")]
        public string PrivateDisplayNameCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// LongDisplayName is not truncated or checked against the shorter names.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Long_Display_Name")]
        [Unique.Lib.NPoco.Column("Long_Display_Name")]
        public string LongDisplayName
        {
            get;
            set;
        }

        /// <summary>
        /// LongDisplayNameCAIRS is the partner column for LongDisplayName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Long_Display_Name_CAIRS")]
        [Unique.Lib.NPoco.Column("Long_Display_Name_CAIRS")]
        public string LongDisplayNameCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Publishing is a byte? code from 0 to 255 or null, with no enum applied in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Publishing")]
        [Unique.Lib.NPoco.Column("Publishing")]
        public byte? Publishing
        {
            get;
            set;
        }

        /// <summary>
        /// PublishingCAIRS is the partner column for Publishing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Publishing_CAIRS")]
        [Unique.Lib.NPoco.Column("Publishing_CAIRS")]
        public byte? PublishingCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Alt_Number is text, not a numeric type, so leading zeros are preserved.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Alt_Number")]
        [Unique.Lib.NPoco.Column("Alt_Number")]
        public string AltNumber
        {
            get;
            set;
        }

        /// <summary>
        /// AltNumberCAIRS is the partner column for AltNumber.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Alt_Number_CAIRS")]
        [Unique.Lib.NPoco.Column("Alt_Number_CAIRS")]
        public string AltNumberCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 form ten string columns, each with a _CAIRS
        /// partner, twenty properties in all, following the same underscore-dropping name pattern
        /// as the set misc block.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_1")]
        [Unique.Lib.NPoco.Column("Directory_Misc_1")]
        public string DirectoryMisc1
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc1CAIRS maps to Directory_Misc_1_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_1_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_1_CAIRS")]
        public string DirectoryMisc1CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc2 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_2")]
        [Unique.Lib.NPoco.Column("Directory_Misc_2")]
        public string DirectoryMisc2
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc2CAIRS maps to Directory_Misc_2_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_2_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_2_CAIRS")]
        public string DirectoryMisc2CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc3 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_3")]
        [Unique.Lib.NPoco.Column("Directory_Misc_3")]
        public string DirectoryMisc3
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc3CAIRS maps to Directory_Misc_3_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_3_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_3_CAIRS")]
        public string DirectoryMisc3CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc4 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_4")]
        [Unique.Lib.NPoco.Column("Directory_Misc_4")]
        public string DirectoryMisc4
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc4CAIRS maps to Directory_Misc_4_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_4_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_4_CAIRS")]
        public string DirectoryMisc4CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc5 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_5")]
        [Unique.Lib.NPoco.Column("Directory_Misc_5")]
        public string DirectoryMisc5
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc5CAIRS maps to Directory_Misc_5_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_5_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_5_CAIRS")]
        public string DirectoryMisc5CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc6 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_6")]
        [Unique.Lib.NPoco.Column("Directory_Misc_6")]
        public string DirectoryMisc6
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc6CAIRS maps to Directory_Misc_6_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_6_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_6_CAIRS")]
        public string DirectoryMisc6CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc7 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_7")]
        [Unique.Lib.NPoco.Column("Directory_Misc_7")]
        public string DirectoryMisc7
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc7CAIRS maps to Directory_Misc_7_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_7_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_7_CAIRS")]
        public string DirectoryMisc7CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc8 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_8")]
        [Unique.Lib.NPoco.Column("Directory_Misc_8")]
        public string DirectoryMisc8
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc8CAIRS maps to Directory_Misc_8_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_8_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_8_CAIRS")]
        public string DirectoryMisc8CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc9 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_9")]
        [Unique.Lib.NPoco.Column("Directory_Misc_9")]
        public string DirectoryMisc9
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc9CAIRS maps to Directory_Misc_9_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_9_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_9_CAIRS")]
        public string DirectoryMisc9CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc10 is the last of the ten directory misc columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_10")]
        [Unique.Lib.NPoco.Column("Directory_Misc_10")]
        public string DirectoryMisc10
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryMisc10CAIRS closes the twenty-property directory misc block.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_10_CAIRS")]
        [Unique.Lib.NPoco.Column("Directory_Misc_10_CAIRS")]
        public string DirectoryMisc10CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Call_Appearance_Number is byte?, so it holds 0 to 255 or null; larger counts cannot be
        /// represented without changing the type in both the class and the column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Appearance_Number")]
        [Unique.Lib.NPoco.Column("Call_Appearance_Number")]
        public byte? CallAppearanceNumber
        {
            get;
            set;
        }

        /// <summary>
        /// CallAppearanceNumberCAIRS is the partner column for CallAppearanceNumber.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Appearance_Number_CAIRS")]
        [Unique.Lib.NPoco.Column("Call_Appearance_Number_CAIRS")]
        public byte? CallAppearanceNumberCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Active_Or_Suspended is a byte?, not a bool, so any of 256 values or null is accepted,
        /// and this class maps no value to a meaning.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Active_Or_Suspended")]
        [Unique.Lib.NPoco.Column("Active_Or_Suspended")]
        public byte? ActiveOrSuspended
        {
            get;
            set;
        }

        /// <summary>
        /// ActiveOrSuspendedCAIRS is the partner column for ActiveOrSuspended.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Active_Or_Suspended_CAIRS")]
        [Unique.Lib.NPoco.Column("Active_Or_Suspended_CAIRS")]
        public byte? ActiveOrSuspendedCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryLinePropertiesGUID is distinct from DirLinePropsGUID above, even though both
        /// are Guid? keys.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLinePropertiesGUID")]
        [Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID")]
        public Guid? DirectoryLinePropertiesGUID
        {
            get;
            set;
        }

        /// <summary>
        /// DirectoryLinePropertiesGUIDCAIRS is the partner column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLinePropertiesGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID_CAIRS")]
        public Guid? DirectoryLinePropertiesGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfServiceGUID and its Data and Voice variants are three separate nullable keys;
        /// none defaults to another when null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceGUID")]
        [Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
        public Guid? ClassOfServiceGUID
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfServiceGUIDCAIRS is the partner column for ClassOfServiceGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("ClassOfServiceGUID_CAIRS")]
        public Guid? ClassOfServiceGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfServiceDataGUID is a nullable key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceDataGUID")]
        [Unique.Lib.NPoco.Column("ClassOfServiceDataGUID")]
        public Guid? ClassOfServiceDataGUID
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfServiceDataGUIDCAIRS is the partner column for ClassOfServiceDataGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceDataGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("ClassOfServiceDataGUID_CAIRS")]
        public Guid? ClassOfServiceDataGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfServiceVoiceGUID is a nullable key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceVoiceGUID")]
        [Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID")]
        public Guid? ClassOfServiceVoiceGUID
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfServiceVoiceGUIDCAIRS is the partner column for ClassOfServiceVoiceGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceVoiceGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID_CAIRS")]
        public Guid? ClassOfServiceVoiceGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfRestrictionGUID and its Data and Voice variants repeat the same three-key layout
        /// as the class of service columns above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionGUID")]
        [Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
        public Guid? ClassOfRestrictionGUID
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfRestrictionGUIDCAIRS is the partner column for ClassOfRestrictionGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("ClassOfRestrictionGUID_CAIRS")]
        public Guid? ClassOfRestrictionGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfRestrictionDataGUID is a nullable key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionDataGUID")]
        [Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID")]
        public Guid? ClassOfRestrictionDataGUID
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfRestrictionDataGUIDCAIRS is the partner column for ClassOfRestrictionDataGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionDataGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID_CAIRS")]
        public Guid? ClassOfRestrictionDataGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfRestrictionVoiceGUID is a nullable key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionVoiceGUID")]
        [Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID")]
        public Guid? ClassOfRestrictionVoiceGUID
        {
            get;
            set;
        }

        /// <summary>
        /// ClassOfRestrictionVoiceGUIDCAIRS is the partner column for ClassOfRestrictionVoiceGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionVoiceGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
        public Guid? ClassOfRestrictionVoiceGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SwitchSpeedDialGroup1GUID and SwitchSpeedDialGroup2GUID are two independent nullable
        /// keys; nothing prevents both from holding the same Guid.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup1GUID")]
        [Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID")]
        public Guid? SwitchSpeedDialGroup1GUID
        {
            get;
            set;
        }

        /// <summary>
        /// SwitchSpeedDialGroup1GUIDCAIRS is the partner column for group 1.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup1GUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
        public Guid? SwitchSpeedDialGroup1GUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SwitchSpeedDialGroup2GUID may be set while group 1 is null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup2GUID")]
        [Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID")]
        public Guid? SwitchSpeedDialGroup2GUID
        {
            get;
            set;
        }

        /// <summary>
        /// SwitchSpeedDialGroup2GUIDCAIRS is the partner column for group 2.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup2GUID_CAIRS")]
        [Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
        public Guid? SwitchSpeedDialGroup2GUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Customer_Group is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Group")]
        [Unique.Lib.NPoco.Column("Customer_Group")]
        public string CustomerGroup
        {
            get;
            set;
        }

        /// <summary>
        /// CustomerGroupCAIRS is the partner column for CustomerGroup.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Group_CAIRS")]
        [Unique.Lib.NPoco.Column("Customer_Group_CAIRS")]
        public string CustomerGroupCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Customer_SubGroup is kept separately from Customer_Group; no parent-child rule is
        /// enforced here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_SubGroup")]
        [Unique.Lib.NPoco.Column("Customer_SubGroup")]
        public string CustomerSubGroup
        {
            get;
            set;
        }

        /// <summary>
        /// CustomerSubGroupCAIRS is the partner column for CustomerSubGroup.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_SubGroup_CAIRS")]
        [Unique.Lib.NPoco.Column("Customer_SubGroup_CAIRS")]
        public string CustomerSubGroupCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// CXGRP has the same spelling as its column name, so only the CAIRS partner shows the
        /// dropped underscore.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CXGRP")]
        [Unique.Lib.NPoco.Column("CXGRP")]
        public string CXGRP
        {
            get;
            set;
        }

        /// <summary>
        /// CXGRPCAIRS maps to CXGRP_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CXGRP_CAIRS")]
        [Unique.Lib.NPoco.Column("CXGRP_CAIRS")]
        public string CXGRPCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// RAX is int?, with a full 32-bit signed range or null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RAX")]
        [Unique.Lib.NPoco.Column("RAX")]
        public int? RAX
        {
            get;
            set;
        }

        /// <summary>
        /// RAXCAIRS is the partner column for RAX, with the same int? range.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RAX_CAIRS")]
        [Unique.Lib.NPoco.Column("RAX_CAIRS")]
        public int? RAXCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Ring_Type is held as text, not as a code number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Ring_Type")]
        [Unique.Lib.NPoco.Column("Ring_Type")]
        public string RingType
        {
            get;
            set;
        }

        /// <summary>
        /// RingTypeCAIRS is the partner column for RingType.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Ring_Type_CAIRS")]
        [Unique.Lib.NPoco.Column("Ring_Type_CAIRS")]
        public string RingTypeCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Password is a plain string column mapped like the others; this class applies no
        /// transformation on get or set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Password")]
        [Unique.Lib.NPoco.Column("Password")]
        public string Password
        {
            get;
            set;
        }

        /// <summary>
        /// PasswordCAIRS is the partner column for Password, handled the same way.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Password_CAIRS")]
        [Unique.Lib.NPoco.Column("Password_CAIRS")]
        public string PasswordCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Profile is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Profile")]
        [Unique.Lib.NPoco.Column("Profile")]
        public string Profile
        {
            get;
            set;
        }

        /// <summary>
        /// ProfileCAIRS is the partner column for Profile.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Profile_CAIRS")]
        [Unique.Lib.NPoco.Column("Profile_CAIRS")]
        public string ProfileCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// FeaturePackageGUID is a nullable key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FeaturePackageGUID")]
        [Unique.Lib.NPoco.Column("FeaturePackageGUID")]
        public Guid? FeaturePackageGUID
        {
            get;
            set;
        }

        /// <summary>
        /// FeaturePackageGUIDCAIRS is the partner column for FeaturePackageGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FeaturePackageGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("FeaturePackageGUID_CAIRS")]
        public Guid? FeaturePackageGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ILNATT is a string column whose property name equals its column name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ILNATT")]
        [Unique.Lib.NPoco.Column("ILNATT")]
        public string ILNATT
        {
            get;
            set;
        }

        /// <summary>
        /// ILNATTCAIRS maps to ILNATT_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ILNATT_CAIRS")]
        [Unique.Lib.NPoco.Column("ILNATT_CAIRS")]
        public string ILNATTCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Zone is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Zone")]
        [Unique.Lib.NPoco.Column("Zone")]
        public string Zone
        {
            get;
            set;
        }

        /// <summary>
        /// ZoneCAIRS is the partner column for Zone.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Zone_CAIRS")]
        [Unique.Lib.NPoco.Column("Zone_CAIRS")]
        public string ZoneCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Key_Dial_Tone_Feature is stored as text.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Dial_Tone_Feature")]
        [Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature")]
        public string KeyDialToneFeature
        {
            get;
            set;
        }

        /// <summary>
        /// KeyDialToneFeatureCAIRS is the partner column for KeyDialToneFeature.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Dial_Tone_Feature_CAIRS")]
        [Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature_CAIRS")]
        public string KeyDialToneFeatureCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// COSNameGUID is a separate column from ClassOfServiceGUID; the class does not link them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("COSNameGUID")]
        [Unique.Lib.NPoco.Column("COSNameGUID")]
        public Guid? COSNameGUID
        {
            get;
            set;
        }

        /// <summary>
        /// COSNameGUIDCAIRS is the partner column for COSNameGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("COSNameGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("COSNameGUID_CAIRS")]
        public Guid? COSNameGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// CORNameGUID is a separate column from ClassOfRestrictionGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CORNameGUID")]
        [Unique.Lib.NPoco.Column("CORNameGUID")]
        public Guid? CORNameGUID
        {
            get;
            set;
        }

        /// <summary>
        /// CORNameGUIDCAIRS is the partner column for CORNameGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CORNameGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("CORNameGUID_CAIRS")]
        public Guid? CORNameGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Hunt is a string column, separate from Switch_Hunt_Group further down.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Hunt")]
        [Unique.Lib.NPoco.Column("Hunt")]
        public string Hunt
        {
            get;
            set;
        }

        /// <summary>
        /// HuntCAIRS is the partner column for Hunt.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Hunt_CAIRS")]
        [Unique.Lib.NPoco.Column("Hunt_CAIRS")]
        public string HuntCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// The SIP-prefixed columns from here to SIP_Group_Type are all strings, each with a _CAIRS
        /// partner; none is parsed or validated here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Client_Type")]
        [Unique.Lib.NPoco.Column("SIP_Client_Type")]
        public string SIPClientType
        {
            get;
            set;
        }

        /// <summary>
        /// SIPClientTypeCAIRS is the partner column for SIPClientType.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Client_Type_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_Client_Type_CAIRS")]
        public string SIPClientTypeCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPEPName maps to SIP_EP_Name; the property removes both underscores.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_EP_Name")]
        [Unique.Lib.NPoco.Column("SIP_EP_Name")]
        public string SIPEPName
        {
            get;
            set;
        }

        /// <summary>
        /// SIPEPNameCAIRS is the partner column for SIPEPName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_EP_Name_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_EP_Name_CAIRS")]
        public string SIPEPNameCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPVMGName is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_VMG_Name")]
        [Unique.Lib.NPoco.Column("SIP_VMG_Name")]
        public string SIPVMGName
        {
            get;
            set;
        }

        /// <summary>
        /// SIPVMGNameCAIRS is the partner column for SIPVMGName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_VMG_Name_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_VMG_Name_CAIRS")]
        public string SIPVMGNameCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPDN is text, so leading zeros or symbols are kept as given.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_DN")]
        [Unique.Lib.NPoco.Column("SIP_DN")]
        public string SIPDN
        {
            get;
            set;
        }

        /// <summary>
        /// SIPDNCAIRS is the partner column for SIPDN.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_DN_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_DN_CAIRS")]
        public string SIPDNCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPTimeZone is stored as text; no TimeZoneInfo lookup or check happens here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Time_Zone")]
        [Unique.Lib.NPoco.Column("SIP_Time_Zone")]
        public string SIPTimeZone
        {
            get;
            set;
        }

        /// <summary>
        /// SIPTimeZoneCAIRS is the partner column for SIPTimeZone.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Time_Zone_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_Time_Zone_CAIRS")]
        public string SIPTimeZoneCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPLocation is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Location")]
        [Unique.Lib.NPoco.Column("SIP_Location")]
        public string SIPLocation
        {
            get;
            set;
        }

        /// <summary>
        /// SIPLocationCAIRS is the partner column for SIPLocation.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Location_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_Location_CAIRS")]
        public string SIPLocationCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPPackage is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Package")]
        [Unique.Lib.NPoco.Column("SIP_Package")]
        public string SIPPackage
        {
            get;
            set;
        }

        /// <summary>
        /// SIPPackageCAIRS is the partner column for SIPPackage.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Package_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_Package_CAIRS")]
        public string SIPPackageCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPURI is a string and not a System.Uri, so malformed text is stored without error.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_URI")]
        [Unique.Lib.NPoco.Column("SIP_URI")]
        public string SIPURI
        {
            get;
            set;
        }

        /// <summary>
        /// SIPURICAIRS is the partner column for SIPURI.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_URI_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_URI_CAIRS")]
        public string SIPURICAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPSubDomain is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Sub_Domain")]
        [Unique.Lib.NPoco.Column("SIP_Sub_Domain")]
        public string SIPSubDomain
        {
            get;
            set;
        }

        /// <summary>
        /// SIPSubDomainCAIRS is the partner column for SIPSubDomain.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Sub_Domain_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_Sub_Domain_CAIRS")]
        public string SIPSubDomainCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPGroupDN is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_DN")]
        [Unique.Lib.NPoco.Column("SIP_Group_DN")]
        public string SIPGroupDN
        {
            get;
            set;
        }

        /// <summary>
        /// SIPGroupDNCAIRS is the partner column for SIPGroupDN.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_DN_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_Group_DN_CAIRS")]
        public string SIPGroupDNCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// SIPGroupType closes the SIP block and is stored as text.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_Type")]
        [Unique.Lib.NPoco.Column("SIP_Group_Type")]
        public string SIPGroupType
        {
            get;
            set;
        }

        /// <summary>
        /// SIPGroupTypeCAIRS is the partner column for SIPGroupType.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_Type_CAIRS")]
        [Unique.Lib.NPoco.Column("SIP_Group_Type_CAIRS")]
        public string SIPGroupTypeCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// CICMUser maps to CICM_User.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CICM_User")]
        [Unique.Lib.NPoco.Column("CICM_User")]
        public string CICMUser
        {
            get;
            set;
        }

        /// <summary>
        /// CICMUserCAIRS is the partner column for CICMUser.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CICM_User_CAIRS")]
        [Unique.Lib.NPoco.Column("CICM_User_CAIRS")]
        public string CICMUserCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Enterprise is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Enterprise")]
        [Unique.Lib.NPoco.Column("Enterprise")]
        public string Enterprise
        {
            get;
            set;
        }

        /// <summary>
        /// EnterpriseCAIRS is the partner column for Enterprise.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Enterprise_CAIRS")]
        [Unique.Lib.NPoco.Column("Enterprise_CAIRS")]
        public string EnterpriseCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// LineClassCodeGUID and DataLineClassCodeGUID are separate nullable keys, and either may
        /// be null on its own.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LineClassCodeGUID")]
        [Unique.Lib.NPoco.Column("LineClassCodeGUID")]
        public Guid? LineClassCodeGUID
        {
            get;
            set;
        }

        /// <summary>
        /// LineClassCodeGUIDCAIRS is the partner column for LineClassCodeGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LineClassCodeGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("LineClassCodeGUID_CAIRS")]
        public Guid? LineClassCodeGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DataLineClassCodeGUID is a nullable key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DataLineClassCodeGUID")]
        [Unique.Lib.NPoco.Column("DataLineClassCodeGUID")]
        public Guid? DataLineClassCodeGUID
        {
            get;
            set;
        }

        /// <summary>
        /// DataLineClassCodeGUIDCAIRS is the partner column for DataLineClassCodeGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DataLineClassCodeGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("DataLineClassCodeGUID_CAIRS")]
        public Guid? DataLineClassCodeGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Switch_Hunt_Group is text, separate from the Hunt column above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Hunt_Group")]
        [Unique.Lib.NPoco.Column("Switch_Hunt_Group")]
        public string SwitchHuntGroup
        {
            get;
            set;
        }

        /// <summary>
        /// SwitchHuntGroupCAIRS is the partner column for SwitchHuntGroup.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Hunt_Group_CAIRS")]
        [Unique.Lib.NPoco.Column("Switch_Hunt_Group_CAIRS")]
        public string SwitchHuntGroupCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// LHK is a string column named the same as its property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LHK")]
        [Unique.Lib.NPoco.Column("LHK")]
        public string LHK
        {
            get;
            set;
        }

        /// <summary>
        /// LHKCAIRS maps to LHK_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LHK_CAIRS")]
        [Unique.Lib.NPoco.Column("LHK_CAIRS")]
        public string LHKCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// FDN is a string column named the same as its property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FDN")]
        [Unique.Lib.NPoco.Column("FDN")]
        public string FDN
        {
            get;
            set;
        }

        /// <summary>
        /// FDNCAIRS maps to FDN_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FDN_CAIRS")]
        [Unique.Lib.NPoco.Column("FDN_CAIRS")]
        public string FDNCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// DES is a string column named the same as its property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DES")]
        [Unique.Lib.NPoco.Column("DES")]
        public string DES
        {
            get;
            set;
        }

        /// <summary>
        /// DESCAIRS maps to DES_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DES_CAIRS")]
        [Unique.Lib.NPoco.Column("DES_CAIRS")]
        public string DESCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// LNRS is a string column named the same as its property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LNRS")]
        [Unique.Lib.NPoco.Column("LNRS")]
        public string LNRS
        {
            get;
            set;
        }

        /// <summary>
        /// LNRSCAIRS maps to LNRS_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LNRS_CAIRS")]
        [Unique.Lib.NPoco.Column("LNRS_CAIRS")]
        public string LNRSCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// LPK is a string column named the same as its property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LPK")]
        [Unique.Lib.NPoco.Column("LPK")]
        public string LPK
        {
            get;
            set;
        }

        /// <summary>
        /// LPKCAIRS maps to LPK_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LPK_CAIRS")]
        [Unique.Lib.NPoco.Column("LPK_CAIRS")]
        public string LPKCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// RCO is byte?, unlike its string neighbours, so it holds only 0 to 255 or null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RCO")]
        [Unique.Lib.NPoco.Column("RCO")]
        public byte? RCO
        {
            get;
            set;
        }

        /// <summary>
        /// RCOCAIRS maps to RCO_CAIRS with the same byte? range.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RCO_CAIRS")]
        [Unique.Lib.NPoco.Column("RCO_CAIRS")]
        public byte? RCOCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// AST is a string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("AST")]
        [Unique.Lib.NPoco.Column("AST")]
        public string AST
        {
            get;
            set;
        }

        /// <summary>
        /// ASTCAIRS maps to AST_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("AST_CAIRS")]
        [Unique.Lib.NPoco.Column("AST_CAIRS")]
        public string ASTCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// IAPG is byte?, limited to 0 to 255 or null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IAPG")]
        [Unique.Lib.NPoco.Column("IAPG")]
        public byte? IAPG
        {
            get;
            set;
        }

        /// <summary>
        /// IAPGCAIRS maps to IAPG_CAIRS with the same byte? range.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IAPG_CAIRS")]
        [Unique.Lib.NPoco.Column("IAPG_CAIRS")]
        public byte? IAPGCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// VoiceMail is stored as text.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VoiceMail")]
        [Unique.Lib.NPoco.Column("VoiceMail")]
        public string VoiceMail
        {
            get;
            set;
        }

        /// <summary>
        /// VoiceMailCAIRS is the partner column for VoiceMail.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VoiceMail_CAIRS")]
        [Unique.Lib.NPoco.Column("VoiceMail_CAIRS")]
        public string VoiceMailCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// CallPickUpGroupMemberGUID and CallPickUpGroupGUID are separate keys; nothing checks that
        /// the member row belongs to that group.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupMemberGUID")]
        [Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID")]
        public Guid? CallPickUpGroupMemberGUID
        {
            get;
            set;
        }

        /// <summary>
        /// CallPickUpGroupMemberGUIDCAIRS is the partner column for the member key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupMemberGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
        public Guid? CallPickUpGroupMemberGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// CallPickUpGroupGUID is a nullable key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupGUID")]
        [Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
        public Guid? CallPickUpGroupGUID
        {
            get;
            set;
        }

        /// <summary>
        /// CallPickUpGroupGUIDCAIRS is the partner column for CallPickUpGroupGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("CallPickUpGroupGUID_CAIRS")]
        public Guid? CallPickUpGroupGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// CPU_Options is a string that is kept as one value and not split or parsed here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CPU_Options")]
        [Unique.Lib.NPoco.Column("CPU_Options")]
        public string CPUOptions
        {
            get;
            set;
        }

        /// <summary>
        /// CPUOptionsCAIRS is the partner column for CPUOptions.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CPU_Options_CAIRS")]
        [Unique.Lib.NPoco.Column("CPU_Options_CAIRS")]
        public string CPUOptionsCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// IntercomGroupMemberGUID and IntercomGroupGUID follow the same member-and-group pattern
        /// as the call pickup keys, with no consistency check between them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupMemberGUID")]
        [Unique.Lib.NPoco.Column("IntercomGroupMemberGUID")]
        public Guid? IntercomGroupMemberGUID
        {
            get;
            set;
        }

        /// <summary>
        /// IntercomGroupMemberGUIDCAIRS is the partner column for the member key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupMemberGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("IntercomGroupMemberGUID_CAIRS")]
        public Guid? IntercomGroupMemberGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// IntercomGroupGUID is a nullable key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupGUID")]
        [Unique.Lib.NPoco.Column("IntercomGroupGUID")]
        public Guid? IntercomGroupGUID
        {
            get;
            set;
        }

        /// <summary>
        /// IntercomGroupGUIDCAIRS is the partner column for IntercomGroupGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("IntercomGroupGUID_CAIRS")]
        public Guid? IntercomGroupGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Intercom_Address is text, separate from the intercom keys above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Address")]
        [Unique.Lib.NPoco.Column("Intercom_Address")]
        public string IntercomAddress
        {
            get;
            set;
        }

        /// <summary>
        /// IntercomAddressCAIRS is the partner column for IntercomAddress.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Address_CAIRS")]
        [Unique.Lib.NPoco.Column("Intercom_Address_CAIRS")]
        public string IntercomAddressCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// AcdGroupGUID is mixed-case in both its column and property names.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("AcdGroupGUID")]
        [Unique.Lib.NPoco.Column("AcdGroupGUID")]
        public Guid? AcdGroupGUID
        {
            get;
            set;
        }

        /// <summary>
        /// AcdGroupGUIDCAIRS is the partner column for AcdGroupGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("AcdGroupGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("AcdGroupGUID_CAIRS")]
        public Guid? AcdGroupGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Options is a general string column, distinct from CPU_Options.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Options")]
        [Unique.Lib.NPoco.Column("Options")]
        public string Options
        {
            get;
            set;
        }

        /// <summary>
        /// OptionsCAIRS is the partner column for Options.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Options_CAIRS")]
        [Unique.Lib.NPoco.Column("Options_CAIRS")]
        public string OptionsCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// LCC is a string column, separate from the LineClassCodeGUID key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LCC")]
        [Unique.Lib.NPoco.Column("LCC")]
        public string LCC
        {
            get;
            set;
        }

        /// <summary>
        /// LCCCAIRS maps to LCC_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LCC_CAIRS")]
        [Unique.Lib.NPoco.Column("LCC_CAIRS")]
        public string LCCCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Expansion_Module is typed Guid? despite lacking a GUID suffix, so it holds an
        /// identifier; the number of modules is kept in Expansion_Module_Count.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module")]
        [Unique.Lib.NPoco.Column("Expansion_Module")]
        public Guid? ExpansionModule
        {
            get;
            set;
        }

        /// <summary>
        /// ExpansionModuleCAIRS is the partner column, also Guid?.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module_CAIRS")]
        [Unique.Lib.NPoco.Column("Expansion_Module_CAIRS")]
        public Guid? ExpansionModuleCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Expansion_Module_Count is int?, so negative counts are accepted, and the count is not
        /// checked against ExpansionModule being set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module_Count")]
        [Unique.Lib.NPoco.Column("Expansion_Module_Count")]
        public int? ExpansionModuleCount
        {
            get;
            set;
        }

        /// <summary>
        /// ExpansionModuleCountCAIRS is the partner column for ExpansionModuleCount.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module_Count_CAIRS")]
        [Unique.Lib.NPoco.Column("Expansion_Module_Count_CAIRS")]
        public int? ExpansionModuleCountCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// BuildingGUID is a nullable key; Floor, Room and Jack below are free text that is not
        /// checked against it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")]
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        public Guid? BuildingGUID
        {
            get;
            set;
        }

        /// <summary>
        /// BuildingGUIDCAIRS is the partner column for BuildingGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID_CAIRS")]
        [Unique.Lib.NPoco.Column("BuildingGUID_CAIRS")]
        public Guid? BuildingGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Floor is text, so values such as "B1" or "02" are kept exactly as given.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor")]
        [Unique.Lib.NPoco.Column("Floor")]
        public string Floor
        {
            get;
            set;
        }

        /// <summary>
        /// FloorCAIRS is the partner column for Floor.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor_CAIRS")]
        [Unique.Lib.NPoco.Column("Floor_CAIRS")]
        public string FloorCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Room is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public string Room
        {
            get;
            set;
        }

        /// <summary>
        /// RoomCAIRS is the partner column for Room.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Room_CAIRS")]
        [Unique.Lib.NPoco.Column("Room_CAIRS")]
        public string RoomCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Jack is a plain string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Jack")]
        [Unique.Lib.NPoco.Column("Jack")]
        public string Jack
        {
            get;
            set;
        }

        /// <summary>
        /// JackCAIRS is the partner column for Jack.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Jack_CAIRS")]
        [Unique.Lib.NPoco.Column("Jack_CAIRS")]
        public string JackCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Connectivity_Misc_1 through Connectivity_Misc_3 form three string columns with _CAIRS
        /// partners, six properties in all.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_1")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
        public string ConnectivityMisc1
        {
            get;
            set;
        }

        /// <summary>
        /// ConnectivityMisc1CAIRS maps to Connectivity_Misc_1_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_1_CAIRS")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_1_CAIRS")]
        public string ConnectivityMisc1CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ConnectivityMisc2 is an ordinary string column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_2")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
        public string ConnectivityMisc2
        {
            get;
            set;
        }

        /// <summary>
        /// ConnectivityMisc2CAIRS maps to Connectivity_Misc_2_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_2_CAIRS")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_2_CAIRS")]
        public string ConnectivityMisc2CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// ConnectivityMisc3 is the last connectivity misc slot.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_3")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
        public string ConnectivityMisc3
        {
            get;
            set;
        }

        /// <summary>
        /// ConnectivityMisc3CAIRS maps to Connectivity_Misc_3_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_3_CAIRS")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_3_CAIRS")]
        public string ConnectivityMisc3CAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// BFTN is a string column named the same as its property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BFTN")]
        [Unique.Lib.NPoco.Column("BFTN")]
        public string BFTN
        {
            get;
            set;
        }

        /// <summary>
        /// BFTNCAIRS maps to BFTN_CAIRS.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BFTN_CAIRS")]
        [Unique.Lib.NPoco.Column("BFTN_CAIRS")]
        public string BFTNCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// Channel is a string, unlike the byte? Button_Channel, so the two cannot be compared
        /// without a conversion.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Channel")]
        [Unique.Lib.NPoco.Column("Channel")]
        public string Channel
        {
            get;
            set;
        }

        /// <summary>
        /// ChannelCAIRS is the partner column for Channel.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Channel_CAIRS")]
        [Unique.Lib.NPoco.Column("Channel_CAIRS")]
        public string ChannelCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// PrimaryExtension keeps its column name without underscores, so the property name and the
        /// column name are identical.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryExtension")]
        [Unique.Lib.NPoco.Column("PrimaryExtension")]
        public string PrimaryExtension
        {
            get;
            set;
        }

        /// <summary>
        /// PrimaryExtensionCAIRS maps to PrimaryExtension_CAIRS and is the last mapped column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryExtension_CAIRS")]
        [Unique.Lib.NPoco.Column("PrimaryExtension_CAIRS")]
        public string PrimaryExtensionCAIRS
        {
            get;
            set;
        }

        // Standard methods

        public DTOBasic Copy()
        {
            // MemberwiseClone creates a new object of the same runtime type and copies every field
            // shallowly, so a subclass instance comes back as that subclass even though the result
            // is typed as DTOBasic. Every property is a value type, a nullable value type or an
            // immutable string, so changing a property on the copy never alters the source.
            return ((DTOBasic)(this.MemberwiseClone()));
        }

    }
    #endregion
}
