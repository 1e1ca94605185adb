/*
 * Maps one CALTETIXStation row to a serializable object, with matching DtoReflection and NPoco
 * attributes naming the table, the GUID key and each column. Besides its own key and SwitchGUID,
 * the row carries five more GUID columns, four of them nullable. Copy returns a detached
 * duplicate.
 */
namespace Unique.DTO.Table.CALTETIXStation
{
    using Unique.CoreBase.DTO;
    using Poco = Unique.Lib.NPoco;
    using DtoReflection = Unique.Utilities.DTO.Reflection;
    using System;

    /// <summary>
    /// Under ExplicitColumns, only properties with a Poco.Column attribute are mapped. A new field
    /// needs both attributes, a SchemaDef constant and a SchemaName method, and Compare.IsMatch
    /// will ignore it unless it is added there too.
    /// </summary>
    [Serializable, DtoReflection.TableOrView("CALTETIXStation"), Poco.TableName("CALTETIXStation"), Poco.PrimaryKey("GUID"), Poco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
    {
        [DtoReflection.Column("GUID"), DtoReflection.PrimaryKey, Poco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// A non-nullable Guid, so a newly created DTOBasic starts with Guid.Empty here rather than
        /// null.
        /// </summary>
        [DtoReflection.Column("CALTETIXDeviceGUID"), Poco.Column("CALTETIXDeviceGUID")]
        public Guid CALTETIXDeviceGUID { get; set; }

        [DtoReflection.Column("SwitchGUID"), Poco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        [DtoReflection.Column("CALTETIX_Station_Name"), Poco.Column("CALTETIX_Station_Name")]
        public string CALTETIXStationName { get; set; }

        /// <summary>
        /// A plain int with no range check here. Its column name omits the Station segment that the
        /// name and flag columns use.
        /// </summary>
        [DtoReflection.Column("CALTETIX_Port"), Poco.Column("CALTETIX_Port")]
        public int CALTETIXPort { get; set; }

        /// <summary>
        /// Nullable, unlike CALTETIXDeviceGUID and SwitchGUID, so a station record may leave its
        /// profile, zone, pickup group or telephony area unset.
        /// </summary>
        [DtoReflection.Column("CALTETIXProfileGUID"), Poco.Column("CALTETIXProfileGUID")]
        public Guid? CALTETIXProfileGUID { get; set; }

        [DtoReflection.Column("CALTETIXZoneGUID"), Poco.Column("CALTETIXZoneGUID")]
        public Guid? CALTETIXZoneGUID { get; set; }

        [DtoReflection.Column("CALTETIXPickupGroupGUID"), Poco.Column("CALTETIXPickupGroupGUID")]
        public Guid? CALTETIXPickupGroupGUID { get; set; }

        [DtoReflection.Column("CALTETIXTelephonyAreaGUID"), Poco.Column("CALTETIXTelephonyAreaGUID")]
        public Guid? CALTETIXTelephonyAreaGUID { get; set; }

        [DtoReflection.Column("CALTETIX_Station_In_Service"), Poco.Column("CALTETIX_Station_In_Service")]
        public bool CALTETIXStationInService { get; set; }

        [DtoReflection.Column("CALTETIX_Station_Drop_Loop_Current"), Poco.Column("CALTETIX_Station_Drop_Loop_Current")]
        public bool CALTETIXStationDropLoopCurrent { get; set; }

        [DtoReflection.Column("CALTETIX_Station_Stutter_Dial_Tone"), Poco.Column("CALTETIX_Station_Stutter_Dial_Tone")]
        public bool CALTETIXStationStutterDialTone { get; set; }

        [DtoReflection.Column("CALTETIX_Station_Hot_Desk_Enabled"), Poco.Column("CALTETIX_Station_Hot_Desk_Enabled")]
        public bool CALTETIXStationHotDeskEnabled { get; set; }

        /// <summary>
        /// A shallow copy via MemberwiseClone. All properties are value types, nullable value types
        /// or strings, so edits to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }
}
