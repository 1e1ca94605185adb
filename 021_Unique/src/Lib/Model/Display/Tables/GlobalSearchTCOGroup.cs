/*
 * Maps a row of the GlobalSearchTCOGroup table onto Guid and string properties whose setters store
 * the value and record the column name through MarkColumnModified, with no validation.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchTCOGroup")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchTCOGroup : CairsDBRecord<GlobalSearchTCOGroup>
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
        /// In this class Telephone_Control_Officer_Group is the primary field, while the other
        /// GlobalSearch classes hold a column of the same name as a secondary field.
        /// </summary>
        private string _PrimarySearchField_Telephone_Control_Officer_Group;
        [Column("PrimarySearchField_Telephone_Control_Officer_Group")]
        public string PrimarySearchField_Telephone_Control_Officer_Group
        {
            get { return _PrimarySearchField_Telephone_Control_Officer_Group; }
            set { _PrimarySearchField_Telephone_Control_Officer_Group = value; MarkColumnModified("PrimarySearchField_Telephone_Control_Officer_Group"); }
        }

        private string _SecondarySearchField_Job_Title;
        [Column("SecondarySearchField_Job_Title")]
        public string SecondarySearchField_Job_Title
        {
            get { return _SecondarySearchField_Job_Title; }
            set { _SecondarySearchField_Job_Title = value; MarkColumnModified("SecondarySearchField_Job_Title"); }
        }

        /// <summary>
        /// ConsolidatedSubscribers is a single string column. The class does not split or parse it,
        /// so any structure inside the text is left to the code that fills and reads it.
        /// </summary>
        private string _SecondarySearchField_ConsolidatedSubscribers;
        [Column("SecondarySearchField_ConsolidatedSubscribers")]
        public string SecondarySearchField_ConsolidatedSubscribers
        {
            get { return _SecondarySearchField_ConsolidatedSubscribers; }
            set { _SecondarySearchField_ConsolidatedSubscribers = value; MarkColumnModified("SecondarySearchField_ConsolidatedSubscribers"); }
        }
    }
}
