/*
 * Maps a row of the GlobalSearchSupervisingManager table onto properties in the same way as the
 * other GlobalSearch classes. Each property has a private backing field and a [Column] attribute,
 * and its setter stores the value and then passes the column name to MarkColumnModified. No value
 * is validated or converted on assignment.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchSupervisingManager")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchSupervisingManager : CairsDBRecord<GlobalSearchSupervisingManager>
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
        /// SiteGUID is Guid? here, whereas GlobalSearchSubscriber declares it non-nullable. A
        /// supervising manager row may therefore carry no site, and code reading this property must
        /// check HasValue.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// SubscriberGUID is a non-nullable Guid, so it cannot be set to null, unlike SiteGUID
        /// above.
        /// </summary>
        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// The primary name and the three name-part columns below are set independently; none is
        /// derived from or updated by the others.
        /// </summary>
        private string _PrimarySearchField_Supervising_Manager_Name;
        [Column("PrimarySearchField_Supervising_Manager_Name")]
        public string PrimarySearchField_Supervising_Manager_Name
        {
            get { return _PrimarySearchField_Supervising_Manager_Name; }
            set { _PrimarySearchField_Supervising_Manager_Name = value; MarkColumnModified("PrimarySearchField_Supervising_Manager_Name"); }
        }

        private string _SecondarySearchField_Last_Name;
        [Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchField_Last_Name
        {
            get { return _SecondarySearchField_Last_Name; }
            set { _SecondarySearchField_Last_Name = value; MarkColumnModified("SecondarySearchField_Last_Name"); }
        }

        private string _SecondarySearchField_First_Name;
        [Column("SecondarySearchField_First_Name")]
        public string SecondarySearchField_First_Name
        {
            get { return _SecondarySearchField_First_Name; }
            set { _SecondarySearchField_First_Name = value; MarkColumnModified("SecondarySearchField_First_Name"); }
        }

        private string _SecondarySearchField_Middle_Name;
        [Column("SecondarySearchField_Middle_Name")]
        public string SecondarySearchField_Middle_Name
        {
            get { return _SecondarySearchField_Middle_Name; }
            set { _SecondarySearchField_Middle_Name = value; MarkColumnModified("SecondarySearchField_Middle_Name"); }
        }
    }
}
