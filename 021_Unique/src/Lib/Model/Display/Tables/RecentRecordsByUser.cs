/*
 * Maps a RecentRecordsByUser row that records a title, URL and schema key for one user GUID, along
 * with the time the record was last used. The constructor issues a random GUID key because the
 * database does not generate one. Every setter reports its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RecentRecordsByUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class RecentRecordsByUser : CairsDBRecord<RecentRecordsByUser>
    {
        public RecentRecordsByUser()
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

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _Title;
        [Column("Title")]
        public string Title
        {
            get { return _Title; }
            set { _Title = value; MarkColumnModified("Title"); }
        }

        /// <summary>
        /// Url is stored as plain text, and this class neither parses nor checks it.
        /// </summary>
        private string _Url;
        [Column("Url")]
        public string Url
        {
            get { return _Url; }
            set { _Url = value; MarkColumnModified("Url"); }
        }

        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        /// <summary>
        /// Last_Used is nullable, so a row can exist with no last-used time, and a new instance
        /// holds null until it is assigned.
        /// </summary>
        private System.DateTime? _Last_Used;
        [Column("Last_Used")]
        public System.DateTime? Last_Used
        {
            get { return _Last_Used; }
            set { _Last_Used = value; MarkColumnModified("Last_Used"); }
        }
    }
}
