/*
 * Describes the StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup table in three ways:
 * SchemaDef as string constants, SchemaName as methods that return column names, optionally
 * prefixed with the table name, and DTOBasic as the row type mapped for both the reflection
 * utilities and NPoco. Compare.IsMatch checks two DTOBasic values column by column, and
 * Query.GetHelper builds an InstanceTableQuery that pairs DTOBasic with SchemaName. The same table
 * and column strings are written out separately in SchemaDef, SchemaName and the DTOBasic
 * attributes, so a rename must change all three. None of these types keep shared state.
 */
#region Imports

using System;
using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
#endregion

namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup
{
    /// <summary>
    /// Constant values are copied into callers at compile time, so changing one requires rebuilding
    /// every assembly that reads it; the SchemaName methods produce their strings at run time and
    /// avoid this.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup";
        public const string FdGUID = "GUID";
        public const string FdStandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
        public const string FdPacketCaptureMode = "Packet_Capture_Mode";
        public const string FdPacketCaptureDuration = "Packet_Capture_Duration";
        public const string FdBLFPresenceGroup = "BLF_Presence_Group";
        public const string FdSipDialRules = "Sip_Dial_Rules";
        public const string FdMtpPreferredOriginatingCodec = "Mtp_Preferred_Originating_Codec";
        public const string FdDeviceSecurityProfile = "Device_Security_Profile";
        public const string FdReroutingCallingSearchSpace = "Rerouting_Calling_Search_Space";
        public const string FdSubscribeCallingSearchSpace = "Subscribe_Calling_Search_Space";
        public const string FdSipProfile = "Sip_Profile";
        public const string FdDigestUser = "Digest_User";
        public const string FdMediaTerminationPointRequired = "Media_Termination_Point_Required";
        public const string FdUnattendedPort = "Unattended_Port";
        public const string FdRFC2833Disabled = "RFC2833_Disabled";
        public const string FdRequireDtmfReception = "Require_Dtmf_Reception";
    }
    /// <summary>
    /// Has no fields, so every instance returns the same strings and instances can be created
    /// freely. Each Fn method returns one column name and, only when includeTableName is true,
    /// prefixes it with TableOrViewName() and a dot.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal as SchemaDef.TableOrViewName and the DTOBasic table attributes;
        /// all three must agree, because every qualified name the Fn methods build starts with this
        /// one.
        /// </summary>
        public string TableOrViewName()
        {
            return "StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup";
        }
        /// <summary>
        /// With the default false, the bare column name comes back; FnGUID(true) yields
        /// StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup.GUID. No brackets or
        /// quotes are added, so any name that needs quoting in SQL must be wrapped by the caller.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string nameString = "GUID";
            // Passing true keeps a column unambiguous when the same name, such as GUID, appears in
            // another table of a join.
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnStandardSetTemplateCiscoPhoneGUID(bool includeTableName = false)
        {
            string nameString = "StandardSetTemplateCiscoPhoneGUID";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnPacketCaptureMode(bool includeTableName = false)
        {
            string nameString = "Packet_Capture_Mode";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnPacketCaptureDuration(bool includeTableName = false)
        {
            string nameString = "Packet_Capture_Duration";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnBLFPresenceGroup(bool includeTableName = false)
        {
            string nameString = "BLF_Presence_Group";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnSipDialRules(bool includeTableName = false)
        {
            string nameString = "Sip_Dial_Rules";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnMtpPreferredOriginatingCodec(bool includeTableName = false)
        {
            string nameString = "Mtp_Preferred_Originating_Codec";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnDeviceSecurityProfile(bool includeTableName = false)
        {
            string nameString = "Device_Security_Profile";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnReroutingCallingSearchSpace(bool includeTableName = false)
        {
            string nameString = "Rerouting_Calling_Search_Space";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnSubscribeCallingSearchSpace(bool includeTableName = false)
        {
            string nameString = "Subscribe_Calling_Search_Space";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnSipProfile(bool includeTableName = false)
        {
            string nameString = "Sip_Profile";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnDigestUser(bool includeTableName = false)
        {
            string nameString = "Digest_User";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnMediaTerminationPointRequired(bool includeTableName = false)
        {
            string nameString = "Media_Termination_Point_Required";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnUnattendedPort(bool includeTableName = false)
        {
            string nameString = "Unattended_Port";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        /// <summary>
        /// Digits are kept as in the column; FnRFC2833Disabled(true) gives the table name, a dot,
        /// then RFC2833_Disabled.
        /// </summary>
        public string FnRFC2833Disabled(bool includeTableName = false)
        {
            string nameString = "RFC2833_Disabled";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
        public string FnRequireDtmfReception(bool includeTableName = false)
        {
            string nameString = "Require_Dtmf_Reception";
            if (includeTableName)
            {
                nameString = TableOrViewName() + "." + nameString;
            }
            return nameString;
        }
    }

        /// <summary>
        /// Maps one row of the table. Because of ExplicitColumns, NPoco maps only properties that
        /// carry its own Column attribute, so a property that has only the reflection Column
        /// attribute is read by the reflection utilities but ignored by NPoco. The table name
        /// appears here twice and must match SchemaName.
        /// </summary>
        [Serializable]
		[TableOrView(@"StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup")]
		[Unique.Lib.NPoco.TableName(@"StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup")]
		[Unique.Lib.NPoco.PrimaryKey("GUID")]
		[ExplicitColumns()]
		public class DTOBasic : IDTOBase, GUIDField
		{
			/// <summary>
			/// The primary key is declared twice, once on the class for NPoco and once on this
			/// property for the reflection utilities; both name GUID.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID { get; set; }

			/// <summary>
			/// Non-nullable, so a new instance holds Guid.Empty here until it is set.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateCiscoPhoneGUID")]
			[Unique.Lib.NPoco.Column("StandardSetTemplateCiscoPhoneGUID")]
			public System.Guid StandardSetTemplateCiscoPhoneGUID { get; set; }

			/// <summary>
			/// The string columns start as null on a new instance, and IsMatch treats null and the
			/// empty string as different values.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Packet_Capture_Mode")]
			[Unique.Lib.NPoco.Column("Packet_Capture_Mode")]
			public System.String PacketCaptureMode { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Packet_Capture_Duration")]
			[Unique.Lib.NPoco.Column("Packet_Capture_Duration")]
			public System.String PacketCaptureDuration { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("BLF_Presence_Group")]
			[Unique.Lib.NPoco.Column("BLF_Presence_Group")]
			public System.String BLFPresenceGroup { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Sip_Dial_Rules")]
			[Unique.Lib.NPoco.Column("Sip_Dial_Rules")]
			public System.String SipDialRules { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Mtp_Preferred_Originating_Codec")]
			[Unique.Lib.NPoco.Column("Mtp_Preferred_Originating_Codec")]
			public System.String MtpPreferredOriginatingCodec { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Device_Security_Profile")]
			[Unique.Lib.NPoco.Column("Device_Security_Profile")]
			public System.String DeviceSecurityProfile { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Rerouting_Calling_Search_Space")]
			[Unique.Lib.NPoco.Column("Rerouting_Calling_Search_Space")]
			public System.String ReroutingCallingSearchSpace { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Subscribe_Calling_Search_Space")]
			[Unique.Lib.NPoco.Column("Subscribe_Calling_Search_Space")]
			public System.String SubscribeCallingSearchSpace { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Sip_Profile")]
			[Unique.Lib.NPoco.Column("Sip_Profile")]
			public System.String SipProfile { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Digest_User")]
			[Unique.Lib.NPoco.Column("Digest_User")]
			public System.String DigestUser { get; set; }

			/// <summary>
			/// A nullable bool, so a database NULL maps to null rather than false; the four flag
			/// columns from here on all use this type.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Media_Termination_Point_Required")]
			[Unique.Lib.NPoco.Column("Media_Termination_Point_Required")]
			public System.Nullable<bool> MediaTerminationPointRequired { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Unattended_Port")]
			[Unique.Lib.NPoco.Column("Unattended_Port")]
			public System.Nullable<bool> UnattendedPort { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("RFC2833_Disabled")]
			[Unique.Lib.NPoco.Column("RFC2833_Disabled")]
			public System.Nullable<bool> RFC2833Disabled { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Require_Dtmf_Reception")]
			[Unique.Lib.NPoco.Column("Require_Dtmf_Reception")]
			public System.Nullable<bool> RequireDtmfReception { get; set; }

			/// <summary>
			/// MemberwiseClone gives a shallow copy, which is independent here because every
			/// property is a Guid, an immutable string or a nullable bool.
			/// </summary>
			public DTOBasic Copy()
			{
				return (DTOBasic)this.MemberwiseClone();
			}

		}

public class Compare
{

		/// <summary>
		/// Stops at the first differing column and returns true only when all sixteen properties
		/// match, GUID included. Strings compare by ordinal value and are case-sensitive. Passing
		/// null for either argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.StandardSetTemplateCiscoPhoneGUID != second.StandardSetTemplateCiscoPhoneGUID) return false;
			if (first.PacketCaptureMode != second.PacketCaptureMode) return false;
			if (first.PacketCaptureDuration != second.PacketCaptureDuration) return false;
			if (first.BLFPresenceGroup != second.BLFPresenceGroup) return false;
			if (first.SipDialRules != second.SipDialRules) return false;
			if (first.MtpPreferredOriginatingCodec != second.MtpPreferredOriginatingCodec) return false;
			if (first.DeviceSecurityProfile != second.DeviceSecurityProfile) return false;
			if (first.ReroutingCallingSearchSpace != second.ReroutingCallingSearchSpace) return false;
			if (first.SubscribeCallingSearchSpace != second.SubscribeCallingSearchSpace) return false;
			if (first.SipProfile != second.SipProfile) return false;
			if (first.DigestUser != second.DigestUser) return false;
			// This uses lifted != on nullable bools: null against null counts as equal, but null
			// against false counts as a difference, so an unset flag never matches an explicit
			// false.
			if (first.MediaTerminationPointRequired != second.MediaTerminationPointRequired) return false;
			if (first.UnattendedPort != second.UnattendedPort) return false;
			if (first.RFC2833Disabled != second.RFC2833Disabled) return false;
			if (first.RequireDtmfReception != second.RequireDtmfReception) return false;
			return true;
		}

}


public class Query : CommonTableQuery<DTOBasic>
{

		/// <summary>
		/// Creates a new helper on each call, pairing DTOBasic with this file's SchemaName; nothing
		/// is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}

}

}
