/*
 * Maps one database table, keyed by a GUID column, to C# in three places that must stay in step:
 * SchemaDef gives the table and column names as constants, SchemaName returns the same names from
 * methods that can prefix the table, and DTOBasic holds one row with attributes tying each
 * property to its column. Copy and Compare.IsMatch work together: Copy duplicates a row, and
 * IsMatch later reports whether any of the sixteen columns differs. Query inherits the shared
 * table-query base for DTOBasic, and GetHelper pairs DTOBasic with SchemaName in a new helper
 * object. A column rename has to be made in SchemaDef, SchemaName, both attributes and IsMatch.
 */
using System;
using System.Linq.Expressions;

using Unique.Lib.NPoco;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.CiscoProtocolSpecificInformationGroup
{
    /// <summary>
    /// Compile-time constants, so they can be used where C# demands a constant, such as attribute
    /// arguments or switch labels. Several column names carry underscores that the property names
    /// drop; for example, FdPacketCaptureDuration is "Packet_Capture_Duration".
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName                 = "CiscoProtocolSpecificInformationGroup";
        public const string FdGUID                        = "GUID";
        public const string FdCiscoPhoneGuid              = "CiscoPhoneGuid";
        public const string FdPacketCaptureModeGuid       = "PacketCaptureModeGuid";
        public const string FdPacketCaptureDuration       = "Packet_Capture_Duration";
        public const string FdPresenceGroupGuid           = "PresenceGroupGuid";
        public const string FdSipDialRules                = "Sip_Dial_Rules";
        public const string FdMtpPreferredOriginatingCodec = "Mtp_Preferred_Originating_Codec";
        public const string FdDeviceSecurityProfileGuid   = "DeviceSecurityProfileGuid";
        public const string FdReroutingCallingSearchSpaceGuid = "ReroutingCallingSearchSpaceGuid";
        public const string FdSubscribeCallingSearchSpaceGuid = "SubscribeCallingSearchSpaceGuid";
        public const string FdSipProfile                  = "Sip_Profile";
        public const string FdCiscoUserGuid               = "CiscoUserGuid";
        public const string FdMediaTerminationPointRequired = "Media_Termination_Point_Required";
        public const string FdUnattendedPort              = "Unattended_Port";
        public const string FdRFC2833Disabled             = "RFC2833_Disabled";
        public const string FdRequireDtmfReception        = "Require_Dtmf_Reception";
    }

    /// <summary>
    /// Returns the same names as SchemaDef, but from instance methods, and this instance type is
    /// the second type argument of the helper built in GetHelper. With includeTableName false, a
    /// method returns the bare column. With it true, it returns the table, a dot and the column;
    /// for example, FnSipDialRules(true) yields
    /// "CiscoProtocolSpecificInformationGroup.Sip_Dial_Rules".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CiscoProtocolSpecificInformationGroup"; }
        public string FnGUID(bool includeTableName = false)
        {
            string retVal = "GUID";
            // The prefix is the literal table name, so in SQL the qualified form only resolves
            // where the table is referenced under that name and not under an alias.
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnCiscoPhoneGuid(bool includeTableName = false)
        {
            string retVal = "CiscoPhoneGuid";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnPacketCaptureModeGuid(bool includeTableName = false)
        {
            string retVal = "PacketCaptureModeGuid";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnPacketCaptureDuration(bool includeTableName = false)
        {
            string retVal = "Packet_Capture_Duration";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnPresenceGroupGuid(bool includeTableName = false)
        {
            string retVal = "PresenceGroupGuid";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnSipDialRules(bool includeTableName = false)
        {
            string retVal = "Sip_Dial_Rules";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnMtpPreferredOriginatingCodec(bool includeTableName = false)
        {
            string retVal = "Mtp_Preferred_Originating_Codec";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnDeviceSecurityProfileGuid(bool includeTableName = false)
        {
            string retVal = "DeviceSecurityProfileGuid";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnReroutingCallingSearchSpaceGuid(bool includeTableName = false)
        {
            string retVal = "ReroutingCallingSearchSpaceGuid";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnSubscribeCallingSearchSpaceGuid(bool includeTableName = false)
        {
            string retVal = "SubscribeCallingSearchSpaceGuid";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnSipProfile(bool includeTableName = false)
        {
            string retVal = "Sip_Profile";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnCiscoUserGuid(bool includeTableName = false)
        {
            string retVal = "CiscoUserGuid";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnMediaTerminationPointRequired(bool includeTableName = false)
        {
            string retVal = "Media_Termination_Point_Required";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnUnattendedPort(bool includeTableName = false)
        {
            string retVal = "Unattended_Port";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnRFC2833Disabled(bool includeTableName = false)
        {
            string retVal = "RFC2833_Disabled";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
        public string FnRequireDtmfReception(bool includeTableName = false)
        {
            string retVal = "Require_Dtmf_Reception";
            if (includeTableName) { retVal = "CiscoProtocolSpecificInformationGroup" + "." + retVal; }
            return retVal;
        }
    }

    /// <summary>
    /// One row of the table, with GUID named as its primary key. Each column property repeats its
    /// column string in two Column attributes, and both strings must match the spelling in
    /// SchemaDef and SchemaName.
    /// </summary>
    [Serializable]
    [TableOrView("CiscoProtocolSpecificInformationGroup")]
    [TableName("CiscoProtocolSpecificInformationGroup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField // common base attribute is ColumnAttributes, others are NPoco specific attributes
    {
		
		/// <summary>
		/// A plain Guid, not Guid?, so a newly created row holds Guid.Empty here until it is set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		
		/// <summary>
		/// Non-nullable like GUID, so it defaults to Guid.Empty. The other Guid columns below are
		/// Guid? and can stay null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CiscoPhoneGuid")]
		[Unique.Lib.NPoco.Column("CiscoPhoneGuid")]
		public System.Guid CiscoPhoneGuid { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("PacketCaptureModeGuid")]
		[Unique.Lib.NPoco.Column("PacketCaptureModeGuid")]
		public System.Guid? PacketCaptureModeGuid { get; set; }
		
		/// <summary>
		/// The property name and the column string differ here, so only the attribute string links
		/// the property to "Packet_Capture_Duration".
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Packet_Capture_Duration")]
		[Unique.Lib.NPoco.Column("Packet_Capture_Duration")]
		public System.String PacketCaptureDuration { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("PresenceGroupGuid")]
		[Unique.Lib.NPoco.Column("PresenceGroupGuid")]
		public System.Guid? PresenceGroupGuid { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Sip_Dial_Rules")]
		[Unique.Lib.NPoco.Column("Sip_Dial_Rules")]
		public System.String SipDialRules { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Mtp_Preferred_Originating_Codec")]
		[Unique.Lib.NPoco.Column("Mtp_Preferred_Originating_Codec")]
		public System.String MtpPreferredOriginatingCodec { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("DeviceSecurityProfileGuid")]
		[Unique.Lib.NPoco.Column("DeviceSecurityProfileGuid")]
		public System.Guid? DeviceSecurityProfileGuid { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("ReroutingCallingSearchSpaceGuid")]
		[Unique.Lib.NPoco.Column("ReroutingCallingSearchSpaceGuid")]
		public System.Guid? ReroutingCallingSearchSpaceGuid { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("SubscribeCallingSearchSpaceGuid")]
		[Unique.Lib.NPoco.Column("SubscribeCallingSearchSpaceGuid")]
		public System.Guid? SubscribeCallingSearchSpaceGuid { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Sip_Profile")]
		[Unique.Lib.NPoco.Column("Sip_Profile")]
		public System.String SipProfile { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("CiscoUserGuid")]
		[Unique.Lib.NPoco.Column("CiscoUserGuid")]
		public System.Guid? CiscoUserGuid { get; set; }
		
		/// <summary>
		/// The Boolean? flags have three states: true, false and null when no value is stored.
		/// IsMatch treats null and false as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Media_Termination_Point_Required")]
		[Unique.Lib.NPoco.Column("Media_Termination_Point_Required")]
		public System.Boolean? MediaTerminationPointRequired { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Unattended_Port")]
		[Unique.Lib.NPoco.Column("Unattended_Port")]
		public System.Boolean? UnattendedPort { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("RFC2833_Disabled")]
		[Unique.Lib.NPoco.Column("RFC2833_Disabled")]
		public System.Boolean? RFC2833Disabled { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Require_Dtmf_Reception")]
		[Unique.Lib.NPoco.Column("Require_Dtmf_Reception")]
		public System.Boolean? RequireDtmfReception { get; set; }
		
        /// <summary>
        /// MemberwiseClone copies every field. All of them are Guid, nullable value types or
        /// immutable strings, so an edit to the copy never reaches the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Checks the sixteen columns in property order and returns false at the first difference.
        /// A column added to DTOBasic needs its own line here, or changes to it go unnoticed. A
        /// null argument throws NullReferenceException at the first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.CiscoPhoneGuid != second.CiscoPhoneGuid) { return false; }
            // For Guid? operands, two nulls compare equal, and a null against any Guid value
            // compares unequal.
            if (first.PacketCaptureModeGuid != second.PacketCaptureModeGuid) { return false; }
            // String != compares values ordinally and is case-sensitive: "Abc" against "abc" is a
            // difference, and null against "" is also a difference.
            if (first.PacketCaptureDuration != second.PacketCaptureDuration) { return false; }
            if (first.PresenceGroupGuid != second.PresenceGroupGuid) { return false; }
            if (first.SipDialRules != second.SipDialRules) { return false; }
            if (first.MtpPreferredOriginatingCodec != second.MtpPreferredOriginatingCodec) { return false; }
            if (first.DeviceSecurityProfileGuid != second.DeviceSecurityProfileGuid) { return false; }
            if (first.ReroutingCallingSearchSpaceGuid != second.ReroutingCallingSearchSpaceGuid) { return false; }
            if (first.SubscribeCallingSearchSpaceGuid != second.SubscribeCallingSearchSpaceGuid) { return false; }
            if (first.SipProfile != second.SipProfile) { return false; }
            if (first.CiscoUserGuid != second.CiscoUserGuid) { return false; }
            if (first.MediaTerminationPointRequired != second.MediaTerminationPointRequired) { return false; }
            if (first.UnattendedPort != second.UnattendedPort) { return false; }
            if (first.RFC2833Disabled != second.RFC2833Disabled) { return false; }
            if (first.RequireDtmfReception != second.RequireDtmfReception) { return false; }
            return true;
        }
    }
    
    /// <summary>
    /// Inherits the shared query base, closed over this file's DTOBasic.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new InstanceTableQuery on each call, typed with DTOBasic and this file's
        /// SchemaName. Nothing is cached, so two calls give two independent helpers.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
        
    }
}
