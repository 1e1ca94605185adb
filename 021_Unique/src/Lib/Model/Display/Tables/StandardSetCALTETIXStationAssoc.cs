/*
 * Maps the StandardSetCALTETIXStationAssoc table, where one row links a standard set device to a
 * CALTETIX station and a switch. Each setter stores its value and passes the column name to the
 * inherited MarkColumnModified. The constructor assigns a new GUID key because AutoIncrement is
 * off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardSetCALTETIXStationAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardSetCALTETIXStationAssoc : CairsDBRecord<StandardSetCALTETIXStationAssoc>
    {
        public StandardSetCALTETIXStationAssoc()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _StandardSetDeviceGUID;
        [Column("StandardSetDeviceGUID")]
        public System.Guid StandardSetDeviceGUID
        {
            get { return _StandardSetDeviceGUID; }
            set { _StandardSetDeviceGUID = value; MarkColumnModified("StandardSetDeviceGUID"); }
        }

        /// <summary>
        /// The station is recorded both by GUID and by its text identifier, and this class does
        /// nothing to keep the two in step.
        /// </summary>
        private System.Guid _CALTETIXStationGUID;
        [Column("CALTETIXStationGUID")]
        public System.Guid CALTETIXStationGUID
        {
            get { return _CALTETIXStationGUID; }
            set { _CALTETIXStationGUID = value; MarkColumnModified("CALTETIXStationGUID"); }
        }

        private string _CALTETIXStationID;
        [Column("CALTETIXStationID")]
        public string CALTETIXStationID
        {
            get { return _CALTETIXStationID; }
            set { _CALTETIXStationID = value; MarkColumnModified("CALTETIXStationID"); }
        }

        /// <summary>
        /// SwitchGUID is a plain Guid, so an unset value reads as Guid.Empty rather than null.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }
    }
}
