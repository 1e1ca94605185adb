/*
 * Maps one row of the CiscoConfidentialAccessLevel table, pairing a short number, CAL_Enum, with
 * its text label for one switch. As in the other table records here, the key is a GUID made in the
 * constructor, and every setter flags its column by name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoConfidentialAccessLevel")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoConfidentialAccessLevel : CairsDBRecord<CiscoConfidentialAccessLevel>
    {
        public CiscoConfidentialAccessLevel()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed to MarkColumnModified repeats the Column name, so keep both
            // spellings equal when renaming.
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
        /// This is a short column, so it holds -32768 to 32767, and an unset record carries 0.
        /// </summary>
        private short _CAL_Enum;
        [Column("CAL_Enum")]
        public short CAL_Enum
        {
            get { return _CAL_Enum; }
            set { _CAL_Enum = value; MarkColumnModified("CAL_Enum"); }
        }

        private string _Confidential_Access_Level;
        [Column("Confidential_Access_Level")]
        public string Confidential_Access_Level
        {
            get { return _Confidential_Access_Level; }
            set { _Confidential_Access_Level = value; MarkColumnModified("Confidential_Access_Level"); }
        }
    }
}
