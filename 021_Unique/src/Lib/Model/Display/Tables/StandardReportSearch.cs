/*
 * Holds one row of the StandardReportSearch table, a search setting tied to a report through
 * StandardReportMainGUID. Every column is text except the two GUIDs. Each setter stores its value
 * and then reports the column name to the inherited MarkColumnModified. The constructor gives each
 * new row its own GUID key before any other property is set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits mapping to properties tagged with Column. AutoIncrement = false means
    /// the key value comes from this class rather than from the database.
    /// </summary>
    [Serializable]
    [TableName("StandardReportSearch")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardReportSearch : CairsDBRecord<StandardReportSearch>
    {
        public StandardReportSearch()
        {
            // Assigning through the property marks the GUID column modified as soon as the object
            // is built.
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
        /// This links the search to its report. It is a non-nullable Guid, so a new object reads
        /// Guid.Empty here until a caller assigns it.
        /// </summary>
        private System.Guid _StandardReportMainGUID;
        [Column("StandardReportMainGUID")]
        public System.Guid StandardReportMainGUID
        {
            get { return _StandardReportMainGUID; }
            set { _StandardReportMainGUID = value; MarkColumnModified("StandardReportMainGUID"); }
        }

        /// <summary>
        /// Key, value and type are all free text, and this class applies no check on their length,
        /// content or null.
        /// </summary>
        private string _SearchFieldKey;
        [Column("SearchFieldKey")]
        public string SearchFieldKey
        {
            get { return _SearchFieldKey; }
            set { _SearchFieldKey = value; MarkColumnModified("SearchFieldKey"); }
        }

        private string _SearchFieldValue;
        [Column("SearchFieldValue")]
        public string SearchFieldValue
        {
            get { return _SearchFieldValue; }
            set { _SearchFieldValue = value; MarkColumnModified("SearchFieldValue"); }
        }

        private string _SearchType;
        [Column("SearchType")]
        public string SearchType
        {
            get { return _SearchType; }
            set { _SearchType = value; MarkColumnModified("SearchType"); }
        }

        /// <summary>
        /// The five Misc columns follow the same store-then-mark pattern as the rest and carry no
        /// rules of their own here.
        /// </summary>
        private string _Standard_Report_Search_Misc_1;
        [Column("Standard_Report_Search_Misc_1")]
        public string Standard_Report_Search_Misc_1
        {
            get { return _Standard_Report_Search_Misc_1; }
            set { _Standard_Report_Search_Misc_1 = value; MarkColumnModified("Standard_Report_Search_Misc_1"); }
        }

        private string _Standard_Report_Search_Misc_2;
        [Column("Standard_Report_Search_Misc_2")]
        public string Standard_Report_Search_Misc_2
        {
            get { return _Standard_Report_Search_Misc_2; }
            set { _Standard_Report_Search_Misc_2 = value; MarkColumnModified("Standard_Report_Search_Misc_2"); }
        }

        private string _Standard_Report_Search_Misc_3;
        [Column("Standard_Report_Search_Misc_3")]
        public string Standard_Report_Search_Misc_3
        {
            get { return _Standard_Report_Search_Misc_3; }
            set { _Standard_Report_Search_Misc_3 = value; MarkColumnModified("Standard_Report_Search_Misc_3"); }
        }

        private string _Standard_Report_Search_Misc_4;
        [Column("Standard_Report_Search_Misc_4")]
        public string Standard_Report_Search_Misc_4
        {
            get { return _Standard_Report_Search_Misc_4; }
            set { _Standard_Report_Search_Misc_4 = value; MarkColumnModified("Standard_Report_Search_Misc_4"); }
        }

        private string _Standard_Report_Search_Misc_5;
        [Column("Standard_Report_Search_Misc_5")]
        public string Standard_Report_Search_Misc_5
        {
            get { return _Standard_Report_Search_Misc_5; }
            set { _Standard_Report_Search_Misc_5 = value; MarkColumnModified("Standard_Report_Search_Misc_5"); }
        }
    }
}
