/*
 * Maps the SwitchScriptRelease table, one row per Release_Number, holding a GUID, a version
 * string, a release phase byte, a release date and notes. Each setter records its column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchScriptRelease")]
    [PrimaryKey("Release_Number", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptRelease : CairsDBRecord<SwitchScriptRelease>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Version_Number is text kept separately from the integer Release_Number, so this class
        /// enforces no ordering between the two.
        /// </summary>
        private string _Version_Number;
        [Column("Version_Number")]
        public string Version_Number
        {
            get { return _Version_Number; }
            set { _Version_Number = value; MarkColumnModified("Version_Number"); }
        }

        /// <summary>
        /// Release_Number is the key, and AutoIncrement is false, so callers choose the number. A
        /// new instance holds 0 until assigned, so two records that were never assigned would share
        /// key 0.
        /// </summary>
        private int _Release_Number;
        [Column("Release_Number")]
        public int Release_Number
        {
            get { return _Release_Number; }
            set { _Release_Number = value; MarkColumnModified("Release_Number"); }
        }

        private byte _ReleasePhase;
        [Column("ReleasePhase")]
        public byte ReleasePhase
        {
            get { return _ReleasePhase; }
            set { _ReleasePhase = value; MarkColumnModified("ReleasePhase"); }
        }

        private System.DateTime _Release_Date;
        [Column("Release_Date")]
        public System.DateTime Release_Date
        {
            get { return _Release_Date; }
            set { _Release_Date = value; MarkColumnModified("Release_Date"); }
        }

        private string _Release_Notes;
        [Column("Release_Notes")]
        public string Release_Notes
        {
            get { return _Release_Notes; }
            set { _Release_Notes = value; MarkColumnModified("Release_Notes"); }
        }
    }
}
