/*
 * Holds one row of the GlobalSearchBuilding table as a serializable record, with each property
 * bound to a column of the same name. Setters store into a private field and then report that
 * column name to MarkColumnModified on the CairsDBRecord base, so the base sees each property
 * write. None of its keys is nullable: GUID, SiteGUID and BuildingTypeGUID are plain Guid, and
 * every other field is a string.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With [ExplicitColumns], only members carrying [Column] are tied to the table, so a new field
    /// needs that attribute as well as a matching MarkColumnModified name.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchBuilding")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchBuilding : CairsDBRecord<GlobalSearchBuilding>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Runtime serialization via [Serializable] restores the private fields directly, so no
            // setter and no MarkColumnModified call runs on deserialization.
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
        /// SiteGUID is non-nullable, so a row whose site is never assigned holds Guid.Empty rather
        /// than null.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// As with SiteGUID, this holds Guid.Empty when unset. The readable type text is kept
        /// separately in SecondarySearchField_Building_Type.
        /// </summary>
        private System.Guid _BuildingTypeGUID;
        [Column("BuildingTypeGUID")]
        public System.Guid BuildingTypeGUID
        {
            get { return _BuildingTypeGUID; }
            set { _BuildingTypeGUID = value; MarkColumnModified("BuildingTypeGUID"); }
        }

        /// <summary>
        /// This is the one PrimarySearchField_ column in this record; the prefix is part of the
        /// stored column name and is not added by code.
        /// </summary>
        private string _PrimarySearchField_Building_Name;
        [Column("PrimarySearchField_Building_Name")]
        public string PrimarySearchField_Building_Name
        {
            get { return _PrimarySearchField_Building_Name; }
            set { _PrimarySearchField_Building_Name = value; MarkColumnModified("PrimarySearchField_Building_Name"); }
        }

        /// <summary>
        /// This is kept apart from PrimarySearchField_Building_Name, and setting one name does not
        /// copy it into the other.
        /// </summary>
        private string _SecondarySearchField_Directory_Building_Name;
        [Column("SecondarySearchField_Directory_Building_Name")]
        public string SecondarySearchField_Directory_Building_Name
        {
            get { return _SecondarySearchField_Directory_Building_Name; }
            set { _SecondarySearchField_Directory_Building_Name = value; MarkColumnModified("SecondarySearchField_Directory_Building_Name"); }
        }

        private string _SecondarySearchField_Description;
        [Column("SecondarySearchField_Description")]
        public string SecondarySearchField_Description
        {
            get { return _SecondarySearchField_Description; }
            set { _SecondarySearchField_Description = value; MarkColumnModified("SecondarySearchField_Description"); }
        }

        /// <summary>
        /// Misc_1 to Misc_5 are five separate string columns. Each setter reports only its own
        /// numbered name, so a mismatched suffix would report the wrong column.
        /// </summary>
        private string _SecondarySearchField_Building_Misc_1;
        [Column("SecondarySearchField_Building_Misc_1")]
        public string SecondarySearchField_Building_Misc_1
        {
            get { return _SecondarySearchField_Building_Misc_1; }
            set { _SecondarySearchField_Building_Misc_1 = value; MarkColumnModified("SecondarySearchField_Building_Misc_1"); }
        }

        private string _SecondarySearchField_Building_Misc_2;
        [Column("SecondarySearchField_Building_Misc_2")]
        public string SecondarySearchField_Building_Misc_2
        {
            get { return _SecondarySearchField_Building_Misc_2; }
            set { _SecondarySearchField_Building_Misc_2 = value; MarkColumnModified("SecondarySearchField_Building_Misc_2"); }
        }

        private string _SecondarySearchField_Building_Misc_3;
        [Column("SecondarySearchField_Building_Misc_3")]
        public string SecondarySearchField_Building_Misc_3
        {
            get { return _SecondarySearchField_Building_Misc_3; }
            set { _SecondarySearchField_Building_Misc_3 = value; MarkColumnModified("SecondarySearchField_Building_Misc_3"); }
        }

        private string _SecondarySearchField_Building_Misc_4;
        [Column("SecondarySearchField_Building_Misc_4")]
        public string SecondarySearchField_Building_Misc_4
        {
            get { return _SecondarySearchField_Building_Misc_4; }
            set { _SecondarySearchField_Building_Misc_4 = value; MarkColumnModified("SecondarySearchField_Building_Misc_4"); }
        }

        private string _SecondarySearchField_Building_Misc_5;
        [Column("SecondarySearchField_Building_Misc_5")]
        public string SecondarySearchField_Building_Misc_5
        {
            get { return _SecondarySearchField_Building_Misc_5; }
            set { _SecondarySearchField_Building_Misc_5 = value; MarkColumnModified("SecondarySearchField_Building_Misc_5"); }
        }

        /// <summary>
        /// The site text is stored independently of SiteGUID, so the two can disagree unless a
        /// caller sets both.
        /// </summary>
        private string _SecondarySearchField_Site;
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchField_Site
        {
            get { return _SecondarySearchField_Site; }
            // Every setter here assigns before reporting, so the field already holds the new value
            // when MarkColumnModified runs.
            set { _SecondarySearchField_Site = value; MarkColumnModified("SecondarySearchField_Site"); }
        }

        private string _SecondarySearchField_Building_Type;
        [Column("SecondarySearchField_Building_Type")]
        public string SecondarySearchField_Building_Type
        {
            get { return _SecondarySearchField_Building_Type; }
            set { _SecondarySearchField_Building_Type = value; MarkColumnModified("SecondarySearchField_Building_Type"); }
        }
    }
}
