/*
 * Maps a GlobalSearchRMGroup table row: a GUID key, a SolrCategory string, one primary search text
 * column and two secondary ones. Each property keeps its own backing field. Each setter writes
 * that field and then passes the same column name as its Column attribute to MarkColumnModified,
 * so the literal strings in attribute and call must stay identical.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchRMGroup")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchRMGroup : CairsDBRecord<GlobalSearchRMGroup>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        /// <summary>
        /// None of the text columns is validated, so null or empty strings are stored and reported
        /// to MarkColumnModified like any other value.
        /// </summary>
        private string _PrimarySearchField_Resource_Manager;
        [Column("PrimarySearchField_Resource_Manager")]
        public string PrimarySearchField_Resource_Manager
        {
            get { return _PrimarySearchField_Resource_Manager; }
            set { _PrimarySearchField_Resource_Manager = value; MarkColumnModified("PrimarySearchField_Resource_Manager"); }
        }

        private string _SecondarySearchField_Job_Title;
        [Column("SecondarySearchField_Job_Title")]
        public string SecondarySearchField_Job_Title
        {
            get { return _SecondarySearchField_Job_Title; }
            set { _SecondarySearchField_Job_Title = value; MarkColumnModified("SecondarySearchField_Job_Title"); }
        }

        private string _SecondarySearchField_ConsolidatedSubscribers;
        [Column("SecondarySearchField_ConsolidatedSubscribers")]
        public string SecondarySearchField_ConsolidatedSubscribers
        {
            get { return _SecondarySearchField_ConsolidatedSubscribers; }
            set { _SecondarySearchField_ConsolidatedSubscribers = value; MarkColumnModified("SecondarySearchField_ConsolidatedSubscribers"); }
        }
    }
}
