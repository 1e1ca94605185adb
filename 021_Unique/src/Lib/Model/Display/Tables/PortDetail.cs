/*
 * Maps one PortDetail row: a port name, card fields, option bytes and flags, tied to another
 * record by PortGroupGUID. Each setter stores its value and then reports its column name to the
 * inherited MarkColumnModified. The constructor gives the row a random key through the GUID
 * setter, so a new object starts with that column already flagged.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PortDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PortDetail : CairsDBRecord<PortDetail>
    {
        public PortDetail()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Each MarkColumnModified string repeats the Column attribute name exactly; a rename
            // must change both.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _PortGroupGUID;
        [Column("PortGroupGUID")]
        public System.Guid PortGroupGUID
        {
            get { return _PortGroupGUID; }
            // PortGroupGUID is a non-nullable Guid, so a detail row cannot leave this link as
            // null.
            set { _PortGroupGUID = value; MarkColumnModified("PortGroupGUID"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private byte _Card_Type;
        [Column("Card_Type")]
        public byte Card_Type
        {
            get { return _Card_Type; }
            // Card_Type, Start_Option and Multi_Mode_Service_Type are bytes, so each holds 0 to
            // 255. The code gives no names to those values.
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

        private byte _Multi_Mode_Service_Type;
        [Column("Multi_Mode_Service_Type")]
        public byte Multi_Mode_Service_Type
        {
            get { return _Multi_Mode_Service_Type; }
            set { _Multi_Mode_Service_Type = value; MarkColumnModified("Multi_Mode_Service_Type"); }
        }

        private bool _Reusable;
        [Column("Reusable")]
        public bool Reusable
        {
            get { return _Reusable; }
            // Reusable and Do_Not_Sync start false on a new object because the constructor sets
            // only GUID.
            set { _Reusable = value; MarkColumnModified("Reusable"); }
        }

        private bool _Do_Not_Sync;
        [Column("Do_Not_Sync")]
        public bool Do_Not_Sync
        {
            get { return _Do_Not_Sync; }
            set { _Do_Not_Sync = value; MarkColumnModified("Do_Not_Sync"); }
        }

        private string _Channel;
        [Column("Channel")]
        public string Channel
        {
            get { return _Channel; }
            // Channel is stored as a string, so the setter accepts any text, including null,
            // without parsing it.
            set { _Channel = value; MarkColumnModified("Channel"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            // Notes, like the other string columns, starts null, and the setter passes null
            // through unchanged.
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
