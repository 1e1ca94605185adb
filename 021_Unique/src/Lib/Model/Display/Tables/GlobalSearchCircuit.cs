/*
 * Holds one GlobalSearchCircuit row as a mutable record whose setters report each assignment by
 * column name. Each column is kept in a private backing field and exposed through a property. The
 * getter returns the field, and the setter stores the value and then calls MarkColumnModified with
 * the same literal string used in the Column attribute. The columns and their types match the
 * DTOBasic view DTO for the same table, but property names here keep the underscores of the
 * database names. The base class CairsDBRecord is given this class itself as its type argument.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry a Column attribute. The TableName
    /// string must match the literal column-owner name used throughout.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchCircuit")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchCircuit : CairsDBRecord<GlobalSearchCircuit>
    {
        /// <summary>
        /// Backing fields are named with a leading underscore plus the column name. Only the
        /// property touches them: code inside the class that writes a field directly skips the
        /// MarkColumnModified call.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// Column sits on the property rather than on the field, so NPoco maps the property and
        /// goes through its getter and setter.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The field is updated before the column is marked, so anything reacting to the mark
            // reads the new value. There is no comparison with the old value, so the column is
            // marked on every assignment, including one that repeats the current value.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            // Strings are stored exactly as given, with no trimming, length check or null check.
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        /// <summary>
        /// The property keeps the database spelling PrimarySearchField_Circuit_Name, whereas the
        /// view DTO exposes the same column as PrimarySearchFieldCircuitName.
        /// </summary>
        private string _PrimarySearchField_Circuit_Name;
        [Column("PrimarySearchField_Circuit_Name")]
        public string PrimarySearchField_Circuit_Name
        {
            get { return _PrimarySearchField_Circuit_Name; }
            set { _PrimarySearchField_Circuit_Name = value; MarkColumnModified("PrimarySearchField_Circuit_Name"); }
        }

        /// <summary>
        /// GUID, CircuitTypeGUID and SiteGUID are non-nullable, so a fresh record holds Guid.Empty
        /// in them. Assigning Guid.Empty explicitly still marks the column modified.
        /// </summary>
        private System.Guid _CircuitTypeGUID;
        [Column("CircuitTypeGUID")]
        public System.Guid CircuitTypeGUID
        {
            get { return _CircuitTypeGUID; }
            set { _CircuitTypeGUID = value; MarkColumnModified("CircuitTypeGUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Nullable Guid: assigning null still calls MarkColumnModified, so clearing a link is
        /// recorded the same way as setting one.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// TCOGuid keeps its mixed-case spelling in the field, the property, the Column attribute
        /// and the MarkColumnModified argument. Renaming one without the others breaks the match
        /// between the mapped column and the marked name.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        private string _SecondarySearchField_Circuit_Description;
        [Column("SecondarySearchField_Circuit_Description")]
        public string SecondarySearchField_Circuit_Description
        {
            get { return _SecondarySearchField_Circuit_Description; }
            set { _SecondarySearchField_Circuit_Description = value; MarkColumnModified("SecondarySearchField_Circuit_Description"); }
        }

        /// <summary>
        /// A short, so values outside -32768 to 32767 cannot be held. A new record starts at 0 here
        /// rather than null.
        /// </summary>
        private short _SecondarySearchField_Default_Needed_Paths;
        [Column("SecondarySearchField_Default_Needed_Paths")]
        public short SecondarySearchField_Default_Needed_Paths
        {
            get { return _SecondarySearchField_Default_Needed_Paths; }
            set { _SecondarySearchField_Default_Needed_Paths = value; MarkColumnModified("SecondarySearchField_Default_Needed_Paths"); }
        }

        private string _SecondarySearchField_Trouble_Restoration_Priority;
        [Column("SecondarySearchField_Trouble_Restoration_Priority")]
        public string SecondarySearchField_Trouble_Restoration_Priority
        {
            get { return _SecondarySearchField_Trouble_Restoration_Priority; }
            set { _SecondarySearchField_Trouble_Restoration_Priority = value; MarkColumnModified("SecondarySearchField_Trouble_Restoration_Priority"); }
        }

        private string _SecondarySearchField_Bandwidth;
        [Column("SecondarySearchField_Bandwidth")]
        public string SecondarySearchField_Bandwidth
        {
            get { return _SecondarySearchField_Bandwidth; }
            set { _SecondarySearchField_Bandwidth = value; MarkColumnModified("SecondarySearchField_Bandwidth"); }
        }

        /// <summary>
        /// Misc_1 through Misc_20 repeat the same block with only the number changed. When editing
        /// or copying a block, change all four occurrences of the name together: field, attribute,
        /// property and MarkColumnModified argument. For example, if the Misc_3 setter kept the
        /// string Misc_2, setting Misc_3 would mark Misc_2 instead.
        /// </summary>
        private string _SecondarySearchField_Circuit_Misc_1;
        [Column("SecondarySearchField_Circuit_Misc_1")]
        public string SecondarySearchField_Circuit_Misc_1
        {
            get { return _SecondarySearchField_Circuit_Misc_1; }
            set { _SecondarySearchField_Circuit_Misc_1 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_1"); }
        }

        private string _SecondarySearchField_Circuit_Misc_2;
        [Column("SecondarySearchField_Circuit_Misc_2")]
        public string SecondarySearchField_Circuit_Misc_2
        {
            get { return _SecondarySearchField_Circuit_Misc_2; }
            set { _SecondarySearchField_Circuit_Misc_2 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_2"); }
        }

        private string _SecondarySearchField_Circuit_Misc_3;
        [Column("SecondarySearchField_Circuit_Misc_3")]
        public string SecondarySearchField_Circuit_Misc_3
        {
            get { return _SecondarySearchField_Circuit_Misc_3; }
            set { _SecondarySearchField_Circuit_Misc_3 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_3"); }
        }

        private string _SecondarySearchField_Circuit_Misc_4;
        [Column("SecondarySearchField_Circuit_Misc_4")]
        public string SecondarySearchField_Circuit_Misc_4
        {
            get { return _SecondarySearchField_Circuit_Misc_4; }
            set { _SecondarySearchField_Circuit_Misc_4 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_4"); }
        }

        private string _SecondarySearchField_Circuit_Misc_5;
        [Column("SecondarySearchField_Circuit_Misc_5")]
        public string SecondarySearchField_Circuit_Misc_5
        {
            get { return _SecondarySearchField_Circuit_Misc_5; }
            set { _SecondarySearchField_Circuit_Misc_5 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_5"); }
        }

        private string _SecondarySearchField_Circuit_Misc_6;
        [Column("SecondarySearchField_Circuit_Misc_6")]
        public string SecondarySearchField_Circuit_Misc_6
        {
            get { return _SecondarySearchField_Circuit_Misc_6; }
            set { _SecondarySearchField_Circuit_Misc_6 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_6"); }
        }

        private string _SecondarySearchField_Circuit_Misc_7;
        [Column("SecondarySearchField_Circuit_Misc_7")]
        public string SecondarySearchField_Circuit_Misc_7
        {
            get { return _SecondarySearchField_Circuit_Misc_7; }
            set { _SecondarySearchField_Circuit_Misc_7 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_7"); }
        }

        private string _SecondarySearchField_Circuit_Misc_8;
        [Column("SecondarySearchField_Circuit_Misc_8")]
        public string SecondarySearchField_Circuit_Misc_8
        {
            get { return _SecondarySearchField_Circuit_Misc_8; }
            set { _SecondarySearchField_Circuit_Misc_8 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_8"); }
        }

        private string _SecondarySearchField_Circuit_Misc_9;
        [Column("SecondarySearchField_Circuit_Misc_9")]
        public string SecondarySearchField_Circuit_Misc_9
        {
            get { return _SecondarySearchField_Circuit_Misc_9; }
            set { _SecondarySearchField_Circuit_Misc_9 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_9"); }
        }

        private string _SecondarySearchField_Circuit_Misc_10;
        [Column("SecondarySearchField_Circuit_Misc_10")]
        public string SecondarySearchField_Circuit_Misc_10
        {
            get { return _SecondarySearchField_Circuit_Misc_10; }
            set { _SecondarySearchField_Circuit_Misc_10 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_10"); }
        }

        private string _SecondarySearchField_Circuit_Misc_11;
        [Column("SecondarySearchField_Circuit_Misc_11")]
        public string SecondarySearchField_Circuit_Misc_11
        {
            get { return _SecondarySearchField_Circuit_Misc_11; }
            set { _SecondarySearchField_Circuit_Misc_11 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_11"); }
        }

        private string _SecondarySearchField_Circuit_Misc_12;
        [Column("SecondarySearchField_Circuit_Misc_12")]
        public string SecondarySearchField_Circuit_Misc_12
        {
            get { return _SecondarySearchField_Circuit_Misc_12; }
            set { _SecondarySearchField_Circuit_Misc_12 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_12"); }
        }

        private string _SecondarySearchField_Circuit_Misc_13;
        [Column("SecondarySearchField_Circuit_Misc_13")]
        public string SecondarySearchField_Circuit_Misc_13
        {
            get { return _SecondarySearchField_Circuit_Misc_13; }
            set { _SecondarySearchField_Circuit_Misc_13 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_13"); }
        }

        private string _SecondarySearchField_Circuit_Misc_14;
        [Column("SecondarySearchField_Circuit_Misc_14")]
        public string SecondarySearchField_Circuit_Misc_14
        {
            get { return _SecondarySearchField_Circuit_Misc_14; }
            set { _SecondarySearchField_Circuit_Misc_14 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_14"); }
        }

        private string _SecondarySearchField_Circuit_Misc_15;
        [Column("SecondarySearchField_Circuit_Misc_15")]
        public string SecondarySearchField_Circuit_Misc_15
        {
            get { return _SecondarySearchField_Circuit_Misc_15; }
            set { _SecondarySearchField_Circuit_Misc_15 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_15"); }
        }

        private string _SecondarySearchField_Circuit_Misc_16;
        [Column("SecondarySearchField_Circuit_Misc_16")]
        public string SecondarySearchField_Circuit_Misc_16
        {
            get { return _SecondarySearchField_Circuit_Misc_16; }
            set { _SecondarySearchField_Circuit_Misc_16 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_16"); }
        }

        private string _SecondarySearchField_Circuit_Misc_17;
        [Column("SecondarySearchField_Circuit_Misc_17")]
        public string SecondarySearchField_Circuit_Misc_17
        {
            get { return _SecondarySearchField_Circuit_Misc_17; }
            set { _SecondarySearchField_Circuit_Misc_17 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_17"); }
        }

        private string _SecondarySearchField_Circuit_Misc_18;
        [Column("SecondarySearchField_Circuit_Misc_18")]
        public string SecondarySearchField_Circuit_Misc_18
        {
            get { return _SecondarySearchField_Circuit_Misc_18; }
            set { _SecondarySearchField_Circuit_Misc_18 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_18"); }
        }

        private string _SecondarySearchField_Circuit_Misc_19;
        [Column("SecondarySearchField_Circuit_Misc_19")]
        public string SecondarySearchField_Circuit_Misc_19
        {
            get { return _SecondarySearchField_Circuit_Misc_19; }
            set { _SecondarySearchField_Circuit_Misc_19 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_19"); }
        }

        /// <summary>
        /// The last misc column. The numbering stops at 20 here, as it does in the view DTO.
        /// </summary>
        private string _SecondarySearchField_Circuit_Misc_20;
        [Column("SecondarySearchField_Circuit_Misc_20")]
        public string SecondarySearchField_Circuit_Misc_20
        {
            get { return _SecondarySearchField_Circuit_Misc_20; }
            set { _SecondarySearchField_Circuit_Misc_20 = value; MarkColumnModified("SecondarySearchField_Circuit_Misc_20"); }
        }

        /// <summary>
        /// As with every string column here, null and empty strings are both accepted and marked;
        /// this class does not check their content.
        /// </summary>
        private string _SecondarySearchField_Notes;
        [Column("SecondarySearchField_Notes")]
        public string SecondarySearchField_Notes
        {
            get { return _SecondarySearchField_Notes; }
            set { _SecondarySearchField_Notes = value; MarkColumnModified("SecondarySearchField_Notes"); }
        }

        private string _SecondarySearchField_Site;
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchField_Site
        {
            get { return _SecondarySearchField_Site; }
            set { _SecondarySearchField_Site = value; MarkColumnModified("SecondarySearchField_Site"); }
        }

        private string _SecondarySearchField_Circuit_Type;
        [Column("SecondarySearchField_Circuit_Type")]
        public string SecondarySearchField_Circuit_Type
        {
            get { return _SecondarySearchField_Circuit_Type; }
            set { _SecondarySearchField_Circuit_Type = value; MarkColumnModified("SecondarySearchField_Circuit_Type"); }
        }

        private string _SecondarySearchField_Organization_Name;
        [Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchField_Organization_Name
        {
            get { return _SecondarySearchField_Organization_Name; }
            set { _SecondarySearchField_Organization_Name = value; MarkColumnModified("SecondarySearchField_Organization_Name"); }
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

        /// <summary>
        /// The longest column name in the record. As elsewhere, the MarkColumnModified literal
        /// repeats it by hand rather than deriving it from the property, so the two must be kept
        /// identical.
        /// </summary>
        private string _SecondarySearchField_Telephone_Control_Officer_Group;
        [Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        public string SecondarySearchField_Telephone_Control_Officer_Group
        {
            get { return _SecondarySearchField_Telephone_Control_Officer_Group; }
            set { _SecondarySearchField_Telephone_Control_Officer_Group = value; MarkColumnModified("SecondarySearchField_Telephone_Control_Officer_Group"); }
        }
    }
}
