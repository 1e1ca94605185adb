/*
 * Maps one PrimaryNumberOnSet row: a GUID, a directory number, the button it sits on, a port name
 * and an optional switch reference. Each setter marks its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PrimaryNumberOnSet")]
    [ExplicitColumns]
    [DisplayModel]
    public class PrimaryNumberOnSet : CairsDBRecord<PrimaryNumberOnSet>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// A byte caps the button number at 255. Wider ints must be cast, and an unchecked cast of
        /// 256 stores 0.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        /// <summary>
        /// Nullable here, unlike in the Cisco variant, so a set with no switch keeps null rather
        /// than Guid.Empty.
        /// </summary>
        private System.Guid? _SwitchGuid;
        [Column("SwitchGuid")]
        public System.Guid? SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }
    }
}
