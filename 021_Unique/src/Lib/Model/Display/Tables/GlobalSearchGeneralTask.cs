/*
 * Maps each row of its table to an object with three columns, a GUID, SolrCategory and one primary
 * text column; each setter saves the value and then reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchGeneralTask")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchGeneralTask : CairsDBRecord<GlobalSearchGeneralTask>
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
        /// Unlike the other classes in this document that have SolrCategory, this one has no
        /// SecondarySearchField_ columns at all.
        /// </summary>
        private string _PrimarySearchField_Task_Name;
        [Column("PrimarySearchField_Task_Name")]
        public string PrimarySearchField_Task_Name
        {
            get { return _PrimarySearchField_Task_Name; }
            set { _PrimarySearchField_Task_Name = value; MarkColumnModified("PrimarySearchField_Task_Name"); }
        }
    }
}
