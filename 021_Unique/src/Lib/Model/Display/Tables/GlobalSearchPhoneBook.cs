/*
 * Maps each row of its table to an object with a non-nullable GUID, SolrCategory, four nullable
 * GUIDs, one primary text column and eleven secondary text columns. Every setter writes its
 * private field and then reports its own column name to MarkColumnModified on the CairsDBRecord
 * base, and getters only read the field. Several text columns share words with GUID columns, such
 * as the section, organization, building and site ones, but no code here keeps them consistent.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchPhoneBook")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchPhoneBook : CairsDBRecord<GlobalSearchPhoneBook>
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
        /// SiteGUID is Guid? here, while the connection record declares a column of the same name
        /// as a plain Guid. An unassigned property is therefore null here but default(Guid) there.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// The four Guid? columns start null and may stay null. Assigning null is accepted and
        /// reported to MarkColumnModified the same way as assigning a GUID.
        /// </summary>
        private System.Guid? _PhoneBookSectionGUID;
        [Column("PhoneBookSectionGUID")]
        public System.Guid? PhoneBookSectionGUID
        {
            get { return _PhoneBookSectionGUID; }
            set { _PhoneBookSectionGUID = value; MarkColumnModified("PhoneBookSectionGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// The telephone number is the PrimarySearchField_ column. It is held as a plain string, so
        /// spaces, punctuation and leading zeros are kept exactly as assigned.
        /// </summary>
        private string _PrimarySearchField_Telephone_Number;
        [Column("PrimarySearchField_Telephone_Number")]
        public string PrimarySearchField_Telephone_Number
        {
            get { return _PrimarySearchField_Telephone_Number; }
            set { _PrimarySearchField_Telephone_Number = value; MarkColumnModified("PrimarySearchField_Telephone_Number"); }
        }

        private string _SecondarySearchField_Job_Title;
        [Column("SecondarySearchField_Job_Title")]
        public string SecondarySearchField_Job_Title
        {
            get { return _SecondarySearchField_Job_Title; }
            set { _SecondarySearchField_Job_Title = value; MarkColumnModified("SecondarySearchField_Job_Title"); }
        }

        private string _SecondarySearchField_Personnel;
        [Column("SecondarySearchField_Personnel")]
        public string SecondarySearchField_Personnel
        {
            get { return _SecondarySearchField_Personnel; }
            set { _SecondarySearchField_Personnel = value; MarkColumnModified("SecondarySearchField_Personnel"); }
        }

        private string _SecondarySearchField_Office_Symbol;
        [Column("SecondarySearchField_Office_Symbol")]
        public string SecondarySearchField_Office_Symbol
        {
            get { return _SecondarySearchField_Office_Symbol; }
            set { _SecondarySearchField_Office_Symbol = value; MarkColumnModified("SecondarySearchField_Office_Symbol"); }
        }

        private string _SecondarySearchField_Room;
        [Column("SecondarySearchField_Room")]
        public string SecondarySearchField_Room
        {
            get { return _SecondarySearchField_Room; }
            set { _SecondarySearchField_Room = value; MarkColumnModified("SecondarySearchField_Room"); }
        }

        private string _SecondarySearchField_Keyword;
        [Column("SecondarySearchField_Keyword")]
        public string SecondarySearchField_Keyword
        {
            get { return _SecondarySearchField_Keyword; }
            set { _SecondarySearchField_Keyword = value; MarkColumnModified("SecondarySearchField_Keyword"); }
        }

        /// <summary>
        /// Three separate string columns hold phone numbers: the primary one, this one and the
        /// contact number after it. Each is assigned and reported on its own, so setting one does
        /// not copy into the others.
        /// </summary>
        private string _SecondarySearchField_Civilian_Telephone_Number;
        [Column("SecondarySearchField_Civilian_Telephone_Number")]
        public string SecondarySearchField_Civilian_Telephone_Number
        {
            get { return _SecondarySearchField_Civilian_Telephone_Number; }
            set { _SecondarySearchField_Civilian_Telephone_Number = value; MarkColumnModified("SecondarySearchField_Civilian_Telephone_Number"); }
        }

        private string _SecondarySearchField_Contact_Phone_Number;
        [Column("SecondarySearchField_Contact_Phone_Number")]
        public string SecondarySearchField_Contact_Phone_Number
        {
            get { return _SecondarySearchField_Contact_Phone_Number; }
            set { _SecondarySearchField_Contact_Phone_Number = value; MarkColumnModified("SecondarySearchField_Contact_Phone_Number"); }
        }

        /// <summary>
        /// This matches PhoneBookSectionGUID by name only; changing that GUID leaves this string as
        /// it was.
        /// </summary>
        private string _SecondarySearchField_Section_Name;
        [Column("SecondarySearchField_Section_Name")]
        public string SecondarySearchField_Section_Name
        {
            get { return _SecondarySearchField_Section_Name; }
            set { _SecondarySearchField_Section_Name = value; MarkColumnModified("SecondarySearchField_Section_Name"); }
        }

        private string _SecondarySearchField_Organization_Name;
        [Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchField_Organization_Name
        {
            get { return _SecondarySearchField_Organization_Name; }
            set { _SecondarySearchField_Organization_Name = value; MarkColumnModified("SecondarySearchField_Organization_Name"); }
        }

        private string _SecondarySearchField_Building_Name;
        [Column("SecondarySearchField_Building_Name")]
        public string SecondarySearchField_Building_Name
        {
            get { return _SecondarySearchField_Building_Name; }
            set { _SecondarySearchField_Building_Name = value; MarkColumnModified("SecondarySearchField_Building_Name"); }
        }

        /// <summary>
        /// This is the final column. Like every setter in the class, it reports exactly the name in
        /// its Column attribute, so both strings must be edited together if the column is renamed.
        /// </summary>
        private string _SecondarySearchField_Site;
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchField_Site
        {
            get { return _SecondarySearchField_Site; }
            set { _SecondarySearchField_Site = value; MarkColumnModified("SecondarySearchField_Site"); }
        }
    }
}
