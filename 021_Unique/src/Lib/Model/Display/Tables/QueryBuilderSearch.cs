/*
 * Maps a QueryBuilderSearch row that stores a named search for one user GUID and action key, along
 * with the search text, the time it was last used and an Is_Saved flag. The constructor issues a
 * random GUID key because the key is not auto-incremented. Each setter reports its column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("QueryBuilderSearch")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class QueryBuilderSearch : CairsDBRecord<QueryBuilderSearch>
    {
        public QueryBuilderSearch()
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

        private string _ActionKey;
        [Column("ActionKey")]
        public string ActionKey
        {
            get { return _ActionKey; }
            set { _ActionKey = value; MarkColumnModified("ActionKey"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _Search_Name;
        [Column("Search_Name")]
        public string Search_Name
        {
            get { return _Search_Name; }
            set { _Search_Name = value; MarkColumnModified("Search_Name"); }
        }

        /// <summary>
        /// SearchText is stored exactly as given, and this class neither parses nor checks it.
        /// </summary>
        private string _SearchText;
        [Column("SearchText")]
        public string SearchText
        {
            get { return _SearchText; }
            set { _SearchText = value; MarkColumnModified("SearchText"); }
        }

        /// <summary>
        /// Last_Used_Date is a non-nullable DateTime, so an instance that never sets it carries
        /// DateTime.MinValue. This differs from the nullable Last_Used in RecentRecordsByUser.
        /// </summary>
        private System.DateTime _Last_Used_Date;
        [Column("Last_Used_Date")]
        public System.DateTime Last_Used_Date
        {
            get { return _Last_Used_Date; }
            set { _Last_Used_Date = value; MarkColumnModified("Last_Used_Date"); }
        }

        /// <summary>
        /// Is_Saved starts false on a new instance.
        /// </summary>
        private bool _Is_Saved;
        [Column("Is_Saved")]
        public bool Is_Saved
        {
            get { return _Is_Saved; }
            set { _Is_Saved = value; MarkColumnModified("Is_Saved"); }
        }
    }
}
