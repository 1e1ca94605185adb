/*
 * Maps a GlobalSearchProfile table row onto a record with four columns: the GUID key, SolrCategory
 * and two search text fields. Each setter stores the value in its private field, then passes the
 * literal name from its Column attribute to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable works on the private backing fields, not the properties, so any field added
    /// here is serialized with the rest.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchProfile")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchProfile : CairsDBRecord<GlobalSearchProfile>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No setter compares old and new values, so assigning the same GUID again still calls
            // MarkColumnModified with "GUID".
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        private string _PrimarySearchField_Profile_Name;
        [Column("PrimarySearchField_Profile_Name")]
        public string PrimarySearchField_Profile_Name
        {
            get { return _PrimarySearchField_Profile_Name; }
            set { _PrimarySearchField_Profile_Name = value; MarkColumnModified("PrimarySearchField_Profile_Name"); }
        }

        private string _SecondarySearchField_Description;
        [Column("SecondarySearchField_Description")]
        public string SecondarySearchField_Description
        {
            get { return _SecondarySearchField_Description; }
            set { _SecondarySearchField_Description = value; MarkColumnModified("SecondarySearchField_Description"); }
        }
    }
}
