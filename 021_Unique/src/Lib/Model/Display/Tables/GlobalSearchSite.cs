/*
 * Maps a GlobalSearchSite table row: a GUID key, SolrCategory, a non-nullable SiteGUID and two
 * search text columns. Every setter stores its value and then passes its own literal column name
 * to the inherited MarkColumnModified, with no validation or equality check.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchSite")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchSite : CairsDBRecord<GlobalSearchSite>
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
        /// SiteGUID is a non-nullable Guid separate from the GUID key, so each row carries both;
        /// neither is checked against the other.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _PrimarySearchField_Site;
        [Column("PrimarySearchField_Site")]
        public string PrimarySearchField_Site
        {
            get { return _PrimarySearchField_Site; }
            set { _PrimarySearchField_Site = value; MarkColumnModified("PrimarySearchField_Site"); }
        }

        /// <summary>
        /// The primary and secondary site columns are plain strings, and each setter reports only
        /// its own column name, leaving the other untouched.
        /// </summary>
        private string _SecondarySearchField_Site_Description;
        [Column("SecondarySearchField_Site_Description")]
        public string SecondarySearchField_Site_Description
        {
            get { return _SecondarySearchField_Site_Description; }
            set { _SecondarySearchField_Site_Description = value; MarkColumnModified("SecondarySearchField_Site_Description"); }
        }
    }
}
