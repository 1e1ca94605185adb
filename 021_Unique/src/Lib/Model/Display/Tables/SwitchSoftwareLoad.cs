/*
 * Maps one row of SwitchSoftwareLoad: a Software_Load string kept per byte-sized Switch_Type,
 * keyed by a GUID that the constructor generates. Setters store the value and report the column
 * name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSoftwareLoad")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSoftwareLoad : CairsDBRecord<SwitchSoftwareLoad>
    {
        public SwitchSoftwareLoad()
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

        /// <summary>
        /// Switch_Type is a byte, so its values run from 0 to 255, and it starts at 0 on a new
        /// object.
        /// </summary>
        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        /// <summary>
        /// Software_Load starts as null, and this class does not check its length or content.
        /// </summary>
        private string _Software_Load;
        [Column("Software_Load")]
        public string Software_Load
        {
            get { return _Software_Load; }
            set { _Software_Load = value; MarkColumnModified("Software_Load"); }
        }
    }
}
