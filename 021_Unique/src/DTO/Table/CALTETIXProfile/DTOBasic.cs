/*
 * Maps one row of the CALTETIXProfile table to a serializable object. Two attribute sets, the
 * DtoReflection ones and the NPoco ones, name the same table, key and column for every property,
 * so both mappers read and write the same columns. Each property is a plain auto-property with no
 * validation, and Copy gives a detached duplicate.
 */
namespace Unique.DTO.Table.CALTETIXProfile
{
    using Unique.CoreBase.DTO;
    using Poco = Unique.Lib.NPoco;
    using DtoReflection = Unique.Utilities.DTO.Reflection;
    using System;

    /// <summary>
    /// Under ExplicitColumns, NPoco maps only properties that carry a Poco.Column attribute. A new
    /// property therefore needs both Column attributes here and a matching SchemaDef constant, or
    /// one of the mappers will skip it.
    /// </summary>
    [Serializable, DtoReflection.TableOrView("CALTETIXProfile"), Poco.TableName("CALTETIXProfile"), Poco.PrimaryKey("GUID"), Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
    {
        /// <summary>
        /// This is the primary key for both mappers. The NPoco key is named at class level and the
        /// DtoReflection key by the PrimaryKey attribute here, so renaming the column means editing
        /// several attribute strings as well as SchemaDef.
        /// </summary>
        [DtoReflection.Column("GUID"), DtoReflection.PrimaryKey, Poco.Column("GUID")]
        public Guid GUID { get; set; }

        [DtoReflection.Column("SwitchGUID"), Poco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Name"), Poco.Column("CALTETIX_Profile_Name")]
        public string CALTETIXProfileName { get; set; }

        /// <summary>
        /// A plain int; no range or set of allowed values is enforced here.
        /// </summary>
        [DtoReflection.Column("CALTETIX_Profile_Type"), Poco.Column("CALTETIX_Profile_Type")]
        public int CALTETIXProfileType { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Calls_Allowed"), Poco.Column("CALTETIX_Profile_Calls_Allowed")]
        public bool CALTETIXProfileCallsAllowed { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Outside_Calls_Allowed"), Poco.Column("CALTETIX_Profile_Outside_Calls_Allowed")]
        public bool CALTETIXProfileOutsideCallsAllowed { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Outside_Forward_Allowed"), Poco.Column("CALTETIX_Profile_Outside_Forward_Allowed")]
        public bool CALTETIXProfileOutsideForwardAllowed { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Max_Number_Active_Calls"), Poco.Column("CALTETIX_Profile_Max_Number_Active_Calls")]
        public int CALTETIXProfileMaxNumberActiveCalls { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Call_Waiting"), Poco.Column("CALTETIX_Profile_Call_Waiting")]
        public bool CALTETIXProfileCallWaiting { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Enable_CWCID"), Poco.Column("CALTETIX_Profile_Enable_CWCID")]
        public bool CALTETIXProfileEnableCWCID { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Max_Precedence"), Poco.Column("CALTETIX_Profile_Max_Precedence")]
        public int CALTETIXProfileMaxPrecedence { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Preemptable"), Poco.Column("CALTETIX_Profile_Preemptable")]
        public bool CALTETIXProfilePreemptable { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_DID_Caller_ID"), Poco.Column("CALTETIX_Profile_DID_Caller_ID")]
        public bool CALTETIXProfileDIDCallerID { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Hold_Preempted_Calls"), Poco.Column("CALTETIX_Profile_Hold_Preempted_Calls")]
        public bool CALTETIXProfileHoldPreemptedCalls { get; set; }

        /// <summary>
        /// Unlike the flags around it, this column maps to an int rather than a bool, so it holds a
        /// number rather than true or false.
        /// </summary>
        [DtoReflection.Column("CALTETIX_Profile_Monitor_Call_Details"), Poco.Column("CALTETIX_Profile_Monitor_Call_Details")]
        public int CALTETIXProfileMonitorCallDetails { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Video_Allowed"), Poco.Column("CALTETIX_Profile_Video_Allowed")]
        public bool CALTETIXProfileVideoAllowed { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Conf_Control_Allowed"), Poco.Column("CALTETIX_Profile_Conf_Control_Allowed")]
        public bool CALTETIXProfileConfControlAllowed { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Receive_Intercom_Calls"), Poco.Column("CALTETIX_Profile_Receive_Intercom_Calls")]
        public bool CALTETIXProfileReceiveIntercomCalls { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Record_Allowed"), Poco.Column("CALTETIX_Profile_Record_Allowed")]
        public bool CALTETIXProfileRecordAllowed { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Playback_Allowed"), Poco.Column("CALTETIX_Profile_Playback_Allowed")]
        public bool CALTETIXProfilePlaybackAllowed { get; set; }

        [DtoReflection.Column("CALTETIX_Profile_Provide_Recording_Indication"), Poco.Column("CALTETIX_Profile_Provide_Recording_Indication")]
        public bool CALTETIXProfileProvideRecordingIndication { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
        /// string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }
}
