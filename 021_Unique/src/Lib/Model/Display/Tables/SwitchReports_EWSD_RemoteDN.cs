/*
 * Maps a SwitchReports_EWSD_RemoteDN row holding NPA, DN and DEST strings for one SwitchGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute is declared and no constructor assigns a value. SwitchGUID therefore
    /// starts as Guid.Empty and the strings as null.
    /// </summary>
    [Serializable]
    [TableName("SwitchReports_EWSD_RemoteDN")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchReports_EWSD_RemoteDN : CairsDBRecord<SwitchReports_EWSD_RemoteDN>
    {
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// NPA, DN and DEST are kept as strings, so leading zeros survive and no numeric check
        /// applies.
        /// </summary>
        private string _NPA;
        [Column("NPA")]
        public string NPA
        {
            get { return _NPA; }
            set { _NPA = value; MarkColumnModified("NPA"); }
        }

        private string _DN;
        [Column("DN")]
        public string DN
        {
            get { return _DN; }
            set { _DN = value; MarkColumnModified("DN"); }
        }

        private string _DEST;
        [Column("DEST")]
        public string DEST
        {
            get { return _DEST; }
            set { _DEST = value; MarkColumnModified("DEST"); }
        }
    }
}
