/*
 * Maps one PortImport row, tied to a switch by SwitchGUID. It holds a port name, card type and
 * name, a start option and a Status byte. Each setter reports its column name to the inherited
 * MarkColumnModified, and the constructor sets a random key through the GUID setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PortImport")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PortImport : CairsDBRecord<PortImport>
    {
        public PortImport()
        {
            // Because the key goes through the setter, a new import row has its GUID column
            // flagged before any other property is set.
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

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            // Port_Name, Card_Type, Card_Name and Start_Option use the same column names and types
            // as in PortDetail. This row, however, links to a switch rather than to a port group.
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private byte _Card_Type;
        [Column("Card_Type")]
        public byte Card_Type
        {
            get { return _Card_Type; }
            // Card_Type and Start_Option are bytes, each limited to 0 to 255, and this class does
            // not name their values.
            set { _Card_Type = value; MarkColumnModified("Card_Type"); }
        }

        private string _Card_Name;
        [Column("Card_Name")]
        public string Card_Name
        {
            get { return _Card_Name; }
            set { _Card_Name = value; MarkColumnModified("Card_Name"); }
        }

        private byte _Start_Option;
        [Column("Start_Option")]
        public byte Start_Option
        {
            get { return _Start_Option; }
            set { _Start_Option = value; MarkColumnModified("Start_Option"); }
        }

        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            // Status is a byte in the range 0 to 255; nothing here defines which values mean what.
            set { _Status = value; MarkColumnModified("Status"); }
        }
    }
}
