/*
 * Maps PathUsage rows, each holding a GUID key and one Path_Usage string; each setter reports its
 * column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PathUsage")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PathUsage : CairsDBRecord<PathUsage>
    {
        public PathUsage()
        {
            // Gives each instance a new key, since AutoIncrement is off; a row loaded by the
            // mapper overwrites it.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Path_Usage;
        [Column("Path_Usage")]
        public string Path_Usage
        {
            get { return _Path_Usage; }
            set { _Path_Usage = value; MarkColumnModified("Path_Usage"); }
        }
    }
}
