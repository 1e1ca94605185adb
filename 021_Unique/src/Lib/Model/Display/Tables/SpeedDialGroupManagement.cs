/*
 * Maps SpeedDialGroupManagement rows, pairing a speed dial name and port number with an optional
 * switch reference and switch type. Unlike SpeedDialGroup, it declares no primary key or
 * constructor, so nothing in this class assigns its GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SpeedDialGroupManagement")]
    [ExplicitColumns]
    [DisplayModel]
    public class SpeedDialGroupManagement : CairsDBRecord<SpeedDialGroupManagement>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Speed_Dial_Name;
        [Column("Speed_Dial_Name")]
        public string Speed_Dial_Name
        {
            get { return _Speed_Dial_Name; }
            set { _Speed_Dial_Name = value; MarkColumnModified("Speed_Dial_Name"); }
        }

        /// <summary>
        /// A string, so a value like "01" keeps its leading zero.
        /// </summary>
        private string _Port_Number;
        [Column("Port_Number")]
        public string Port_Number
        {
            get { return _Port_Number; }
            set { _Port_Number = value; MarkColumnModified("Port_Number"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// int? rather than byte, so any 32-bit value or null fits, and this class checks no set of
        /// allowed values.
        /// </summary>
        private int? _SwitchType;
        [Column("SwitchType")]
        public int? SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }
    }
}
