/*
 * Maps a SwitchSync_EWSD_HuntGroup row to an object through NPoco attributes, and ExplicitColumns
 * limits the mapping to the [Column] properties. Each setter writes its backing field first and
 * then reports the column name to MarkColumnModified, and this includes the GUID set by the
 * constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSync_EWSD_HuntGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_EWSD_HuntGroup : CairsDBRecord<SwitchSync_EWSD_HuntGroup>
    {
        /// <summary>
        /// A fresh GUID is assigned here because the key column is declared with AutoIncrement =
        /// false, so nothing else supplies one for a new row.
        /// </summary>
        public SwitchSync_EWSD_HuntGroup()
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

        private bool? _DataSame;
        [Column("DataSame")]
        public bool? DataSame
        {
            get { return _DataSame; }
            set { _DataSame = value; MarkColumnModified("DataSame"); }
        }

        private string _Hunt_Group_Name;
        [Column("Hunt_Group_Name")]
        public string Hunt_Group_Name
        {
            get { return _Hunt_Group_Name; }
            set { _Hunt_Group_Name = value; MarkColumnModified("Hunt_Group_Name"); }
        }

        /// <summary>
        /// This is a non-nullable int, so a new instance holds 0 until it is set, and the value is
        /// always a number, never null.
        /// </summary>
        private int _Position;
        [Column("Position")]
        public int Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        /// <summary>
        /// It is kept as a string rather than a number, so leading zeros and punctuation stay
        /// unchanged.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
