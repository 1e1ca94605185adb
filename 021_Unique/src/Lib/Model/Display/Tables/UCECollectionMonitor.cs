/*
 * Maps one UCECollectionMonitor row, tying a switch GUID to a start time, an end time and a
 * frequency in minutes. The GUID key is created in the constructor, and each setter passes its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCECollectionMonitor")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCECollectionMonitor : CairsDBRecord<UCECollectionMonitor>
    {
        public UCECollectionMonitor()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Start and end times are strings, not DateTime values, so no parsing or range check
        /// happens here and their format is left to the callers.
        /// </summary>
        private string _Start_Time;
        [Column("Start_Time")]
        public string Start_Time
        {
            get { return _Start_Time; }
            set { _Start_Time = value; MarkColumnModified("Start_Time"); }
        }

        private string _End_Time;
        [Column("End_Time")]
        public string End_Time
        {
            get { return _End_Time; }
            set { _End_Time = value; MarkColumnModified("End_Time"); }
        }

        /// <summary>
        /// A nullable short: null means no frequency is set, and a set value lies between -32768
        /// and 32767. Zero or negative values are not rejected here.
        /// </summary>
        private short? _Minutes_Frequency;
        [Column("Minutes_Frequency")]
        public short? Minutes_Frequency
        {
            get { return _Minutes_Frequency; }
            set { _Minutes_Frequency = value; MarkColumnModified("Minutes_Frequency"); }
        }
    }
}
