/*
 * Maps the GlobalSearchAS5300 table to a flat object of GUIDs and strings, with no primary key
 * attribute and no constructor. Its column names carry a PrimarySearchField_ or
 * SecondarySearchField_ prefix. The user directory number is the single primary field, and the
 * rest are secondary. Each setter stores the value and passes the column name to
 * MarkColumnModified, so the property, its Column attribute and that string must share one
 * spelling.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchAS5300")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchAS5300 : CairsDBRecord<GlobalSearchAS5300>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        /// <summary>
        /// SolrCategory is plain text. This class only carries it and defines no fixed set of
        /// values for it.
        /// </summary>
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        private System.Guid _SwitchGUID;
        /// <summary>
        /// SwitchGUID is a plain Guid here, while GlobalSearchAuthorizationCode declares SwitchGUID
        /// as Guid?. Code shared by the two classes has to handle both types.
        /// </summary>
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _SecondarySearchField_Switch_Name;
        [Column("SecondarySearchField_Switch_Name")]
        public string SecondarySearchField_Switch_Name
        {
            get { return _SecondarySearchField_Switch_Name; }
            set { _SecondarySearchField_Switch_Name = value; MarkColumnModified("SecondarySearchField_Switch_Name"); }
        }

        private string _PrimarySearchField_User_Directory_Number;
        /// <summary>
        /// This is the only PrimarySearchField_ column in the class. It is held as a string, so its
        /// characters are kept as stored and are not parsed as a number.
        /// </summary>
        [Column("PrimarySearchField_User_Directory_Number")]
        public string PrimarySearchField_User_Directory_Number
        {
            get { return _PrimarySearchField_User_Directory_Number; }
            set { _PrimarySearchField_User_Directory_Number = value; MarkColumnModified("PrimarySearchField_User_Directory_Number"); }
        }

        private string _SecondarySearchField_First_Name;
        [Column("SecondarySearchField_First_Name")]
        public string SecondarySearchField_First_Name
        {
            get { return _SecondarySearchField_First_Name; }
            set { _SecondarySearchField_First_Name = value; MarkColumnModified("SecondarySearchField_First_Name"); }
        }

        private string _SecondarySearchField_Last_Name;
        [Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchField_Last_Name
        {
            get { return _SecondarySearchField_Last_Name; }
            set { _SecondarySearchField_Last_Name = value; MarkColumnModified("SecondarySearchField_Last_Name"); }
        }

        private string _SecondarySearchField_EMail_Address;
        /// <summary>
        /// The column name spells EMail with a capital M. Both the Column attribute and
        /// MarkColumnModified use that exact text, so it cannot be brought in line with the Email
        /// spelling in GeneralTaskSimpleList without changing both.
        /// </summary>
        [Column("SecondarySearchField_EMail_Address")]
        public string SecondarySearchField_EMail_Address
        {
            get { return _SecondarySearchField_EMail_Address; }
            set { _SecondarySearchField_EMail_Address = value; MarkColumnModified("SecondarySearchField_EMail_Address"); }
        }

        private string _SecondarySearchField_Domain;
        [Column("SecondarySearchField_Domain")]
        public string SecondarySearchField_Domain
        {
            get { return _SecondarySearchField_Domain; }
            set { _SecondarySearchField_Domain = value; MarkColumnModified("SecondarySearchField_Domain"); }
        }

        private string _SecondarySearchField_Type;
        [Column("SecondarySearchField_Type")]
        public string SecondarySearchField_Type
        {
            get { return _SecondarySearchField_Type; }
            set { _SecondarySearchField_Type = value; MarkColumnModified("SecondarySearchField_Type"); }
        }
    }
}
