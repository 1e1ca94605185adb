/*
 * Maps each row of its table to an object with one property per column: two GUID columns and seven
 * text columns. Each property stores into a private backing field and then passes its own column
 * name to MarkColumnModified on the CairsDBRecord base, so the base class learns about
 * assignments, not reads. Nothing here validates or transforms a value, and whatever is assigned
 * is stored as given.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable makes the private backing fields the serialized state. ExplicitColumns maps a
    /// property only if it carries a Column attribute, so a new property added without one stays
    /// out of the table mapping.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchCisco")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchCisco : CairsDBRecord<GlobalSearchCisco>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No equality check comes before the call, so assigning the same value again still
            // reports the column. The string passed must match the Column attribute exactly, or
            // the name reported is not a mapped column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        private System.Guid _SwitchGUID;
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

        /// <summary>
        /// This is the only PrimarySearchField_ column in the class; every other text column
        /// carries the SecondarySearchField_ prefix.
        /// </summary>
        private string _PrimarySearchField_MAC_Address;
        [Column("PrimarySearchField_MAC_Address")]
        public string PrimarySearchField_MAC_Address
        {
            get { return _PrimarySearchField_MAC_Address; }
            set { _PrimarySearchField_MAC_Address = value; MarkColumnModified("PrimarySearchField_MAC_Address"); }
        }

        private string _SecondarySearchField_Phone_Model;
        [Column("SecondarySearchField_Phone_Model")]
        public string SecondarySearchField_Phone_Model
        {
            get { return _SecondarySearchField_Phone_Model; }
            set { _SecondarySearchField_Phone_Model = value; MarkColumnModified("SecondarySearchField_Phone_Model"); }
        }

        private string _SecondarySearchField_Phone_Template;
        [Column("SecondarySearchField_Phone_Template")]
        public string SecondarySearchField_Phone_Template
        {
            get { return _SecondarySearchField_Phone_Template; }
            set { _SecondarySearchField_Phone_Template = value; MarkColumnModified("SecondarySearchField_Phone_Template"); }
        }

        private string _SecondarySearchField_End_User;
        [Column("SecondarySearchField_End_User")]
        public string SecondarySearchField_End_User
        {
            get { return _SecondarySearchField_End_User; }
            set { _SecondarySearchField_End_User = value; MarkColumnModified("SecondarySearchField_End_User"); }
        }

        /// <summary>
        /// Like the other string fields, this one is null until assigned, not an empty string.
        /// </summary>
        private string _SecondarySearchField_Directory_Numbers;
        [Column("SecondarySearchField_Directory_Numbers")]
        public string SecondarySearchField_Directory_Numbers
        {
            get { return _SecondarySearchField_Directory_Numbers; }
            set { _SecondarySearchField_Directory_Numbers = value; MarkColumnModified("SecondarySearchField_Directory_Numbers"); }
        }
    }
}
