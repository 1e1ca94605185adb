/*
 * Maps each row of its table to an object with a non-nullable GUID, SolrCategory, three nullable
 * GUIDs, one primary text column and eleven secondary text columns. Each property keeps a private
 * field, and its setter stores the value and then reports the column name to MarkColumnModified on
 * the CairsDBRecord base, with no validation or comparison. The nullable and non-nullable GUID
 * columns differ in what an unassigned object holds. The text columns are independent of the GUID
 * columns they share words with.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchOrganization")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchOrganization : CairsDBRecord<GlobalSearchOrganization>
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
        /// Guid? lets the object hold null as a value distinct from any Guid, and it starts as
        /// null. Assigning null still calls MarkColumnModified, so clearing the value is reported
        /// the same way as setting one. The column name is spelled Guid, not GUID, and must be
        /// written exactly as here.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// This uses the same nullable pattern as TCOGuid, and each of the three Guid? columns can
        /// be null independently. Reading Value while one is null throws InvalidOperationException,
        /// so check HasValue first.
        /// </summary>
        private System.Guid? _CommandingOfficerGUID;
        [Column("CommandingOfficerGUID")]
        public System.Guid? CommandingOfficerGUID
        {
            get { return _CommandingOfficerGUID; }
            set { _CommandingOfficerGUID = value; MarkColumnModified("CommandingOfficerGUID"); }
        }

        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        /// <summary>
        /// This is the one PrimarySearchField_ column in the class; every other text column is
        /// SecondarySearchField_.
        /// </summary>
        private string _PrimarySearchField_Organization_Name;
        [Column("PrimarySearchField_Organization_Name")]
        public string PrimarySearchField_Organization_Name
        {
            get { return _PrimarySearchField_Organization_Name; }
            set { _PrimarySearchField_Organization_Name = value; MarkColumnModified("PrimarySearchField_Organization_Name"); }
        }

        private string _SecondarySearchField_Abbreviation;
        [Column("SecondarySearchField_Abbreviation")]
        public string SecondarySearchField_Abbreviation
        {
            get { return _SecondarySearchField_Abbreviation; }
            set { _SecondarySearchField_Abbreviation = value; MarkColumnModified("SecondarySearchField_Abbreviation"); }
        }

        /// <summary>
        /// The value is held as one string; this class does not parse or check any structure inside
        /// it.
        /// </summary>
        private string _SecondarySearchField_Organization_Path;
        [Column("SecondarySearchField_Organization_Path")]
        public string SecondarySearchField_Organization_Path
        {
            get { return _SecondarySearchField_Organization_Path; }
            set { _SecondarySearchField_Organization_Path = value; MarkColumnModified("SecondarySearchField_Organization_Path"); }
        }

        private string _SecondarySearchField_Code;
        [Column("SecondarySearchField_Code")]
        public string SecondarySearchField_Code
        {
            get { return _SecondarySearchField_Code; }
            set { _SecondarySearchField_Code = value; MarkColumnModified("SecondarySearchField_Code"); }
        }

        /// <summary>
        /// The Org_Misc columns run from 1 to 5. That is a shorter run than the twenty Misc columns
        /// of the connection record, and it uses a different infix, so column names cannot be
        /// shared between the two classes.
        /// </summary>
        private string _SecondarySearchField_Org_Misc_1;
        [Column("SecondarySearchField_Org_Misc_1")]
        public string SecondarySearchField_Org_Misc_1
        {
            get { return _SecondarySearchField_Org_Misc_1; }
            set { _SecondarySearchField_Org_Misc_1 = value; MarkColumnModified("SecondarySearchField_Org_Misc_1"); }
        }

        private string _SecondarySearchField_Org_Misc_2;
        [Column("SecondarySearchField_Org_Misc_2")]
        public string SecondarySearchField_Org_Misc_2
        {
            get { return _SecondarySearchField_Org_Misc_2; }
            set { _SecondarySearchField_Org_Misc_2 = value; MarkColumnModified("SecondarySearchField_Org_Misc_2"); }
        }

        private string _SecondarySearchField_Org_Misc_3;
        [Column("SecondarySearchField_Org_Misc_3")]
        public string SecondarySearchField_Org_Misc_3
        {
            get { return _SecondarySearchField_Org_Misc_3; }
            set { _SecondarySearchField_Org_Misc_3 = value; MarkColumnModified("SecondarySearchField_Org_Misc_3"); }
        }

        private string _SecondarySearchField_Org_Misc_4;
        [Column("SecondarySearchField_Org_Misc_4")]
        public string SecondarySearchField_Org_Misc_4
        {
            get { return _SecondarySearchField_Org_Misc_4; }
            set { _SecondarySearchField_Org_Misc_4 = value; MarkColumnModified("SecondarySearchField_Org_Misc_4"); }
        }

        private string _SecondarySearchField_Org_Misc_5;
        [Column("SecondarySearchField_Org_Misc_5")]
        public string SecondarySearchField_Org_Misc_5
        {
            get { return _SecondarySearchField_Org_Misc_5; }
            set { _SecondarySearchField_Org_Misc_5 = value; MarkColumnModified("SecondarySearchField_Org_Misc_5"); }
        }

        /// <summary>
        /// This text column is stored as given. It shares no name with any GUID column here, unlike
        /// the two text columns that follow it.
        /// </summary>
        private string _SecondarySearchField_Telephone_Control_Officer_Group;
        [Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        public string SecondarySearchField_Telephone_Control_Officer_Group
        {
            get { return _SecondarySearchField_Telephone_Control_Officer_Group; }
            set { _SecondarySearchField_Telephone_Control_Officer_Group = value; MarkColumnModified("SecondarySearchField_Telephone_Control_Officer_Group"); }
        }

        private string _SecondarySearchField_Commanding_Officer;
        [Column("SecondarySearchField_Commanding_Officer")]
        public string SecondarySearchField_Commanding_Officer
        {
            get { return _SecondarySearchField_Commanding_Officer; }
            set { _SecondarySearchField_Commanding_Officer = value; MarkColumnModified("SecondarySearchField_Commanding_Officer"); }
        }

        /// <summary>
        /// This column is set independently of ResourceManagerGUID: assigning either one leaves the
        /// other untouched. A record can therefore carry a GUID with a stale or null text value, or
        /// the reverse.
        /// </summary>
        private string _SecondarySearchField_Resource_Manager;
        [Column("SecondarySearchField_Resource_Manager")]
        public string SecondarySearchField_Resource_Manager
        {
            get { return _SecondarySearchField_Resource_Manager; }
            set { _SecondarySearchField_Resource_Manager = value; MarkColumnModified("SecondarySearchField_Resource_Manager"); }
        }
    }
}
