/*
 * Maps each row of its table to an object with three GUID columns, one primary text column and a
 * run of secondary text columns that includes twenty numbered Misc columns. Each setter writes a
 * private field and then reports its column name to MarkColumnModified on the CairsDBRecord base,
 * and each getter only returns the field. Under ExplicitColumns the Column attribute on each
 * property decides the mapping, not the property's name or position. The field, the attribute and
 * the reported name must therefore be kept in step whenever a column is added, renamed or removed.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchConnection")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchConnection : CairsDBRecord<GlobalSearchConnection>
    {
        /// <summary>
        /// GUID is a non-nullable Guid, so it can never be null on the object; until something
        /// assigns it, it holds default(Guid).
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SolrCategory appears with the same column name and string type in every class in this
        /// document except the delta import log. Renaming it here alone would break that match.
        /// </summary>
        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        /// <summary>
        /// The phone book record declares SiteGUID as Guid?, but here it is a plain Guid. This
        /// property cannot hold null, and when unassigned it holds default(Guid).
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Also non-nullable, so HasValue and null checks do not apply to it, unlike the Guid?
        /// columns of the organization and phone book records.
        /// </summary>
        private System.Guid _ConnectionTypeGUID;
        [Column("ConnectionTypeGUID")]
        public System.Guid ConnectionTypeGUID
        {
            get { return _ConnectionTypeGUID; }
            set { _ConnectionTypeGUID = value; MarkColumnModified("ConnectionTypeGUID"); }
        }

        /// <summary>
        /// This is the single PrimarySearchField_ column here; every other text column of the class
        /// uses the SecondarySearchField_ prefix.
        /// </summary>
        private string _PrimarySearchField_Connection_Name;
        [Column("PrimarySearchField_Connection_Name")]
        public string PrimarySearchField_Connection_Name
        {
            get { return _PrimarySearchField_Connection_Name; }
            // Each setter stores first and reports second, and does so every time, so reassigning
            // an unchanged value still reports the column. The name passed is a plain string
            // literal, so a typo or an outdated name compiles without error and must be checked
            // against the Column attribute by eye.
            set { _PrimarySearchField_Connection_Name = value; MarkColumnModified("PrimarySearchField_Connection_Name"); }
        }

        private string _SecondarySearchField_Connection_Definition;
        [Column("SecondarySearchField_Connection_Definition")]
        public string SecondarySearchField_Connection_Definition
        {
            get { return _SecondarySearchField_Connection_Definition; }
            set { _SecondarySearchField_Connection_Definition = value; MarkColumnModified("SecondarySearchField_Connection_Definition"); }
        }

        private string _SecondarySearchField_Path_Definition;
        [Column("SecondarySearchField_Path_Definition")]
        public string SecondarySearchField_Path_Definition
        {
            get { return _SecondarySearchField_Path_Definition; }
            set { _SecondarySearchField_Path_Definition = value; MarkColumnModified("SecondarySearchField_Path_Definition"); }
        }

        private string _SecondarySearchField_Bandwidth;
        [Column("SecondarySearchField_Bandwidth")]
        public string SecondarySearchField_Bandwidth
        {
            get { return _SecondarySearchField_Bandwidth; }
            set { _SecondarySearchField_Bandwidth = value; MarkColumnModified("SecondarySearchField_Bandwidth"); }
        }

        /// <summary>
        /// The Misc columns run from 1 to 20 with no gaps, and each has its own field, attribute
        /// and property. Adding a twenty-first means repeating all three plus the name inside
        /// MarkColumnModified. The number must match in all four places, or the property maps to
        /// one column but reports another.
        /// </summary>
        private string _SecondarySearchField_Connection_Misc_1;
        [Column("SecondarySearchField_Connection_Misc_1")]
        public string SecondarySearchField_Connection_Misc_1
        {
            get { return _SecondarySearchField_Connection_Misc_1; }
            set { _SecondarySearchField_Connection_Misc_1 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_1"); }
        }

        private string _SecondarySearchField_Connection_Misc_2;
        [Column("SecondarySearchField_Connection_Misc_2")]
        public string SecondarySearchField_Connection_Misc_2
        {
            get { return _SecondarySearchField_Connection_Misc_2; }
            set { _SecondarySearchField_Connection_Misc_2 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_2"); }
        }

        private string _SecondarySearchField_Connection_Misc_3;
        [Column("SecondarySearchField_Connection_Misc_3")]
        public string SecondarySearchField_Connection_Misc_3
        {
            get { return _SecondarySearchField_Connection_Misc_3; }
            set { _SecondarySearchField_Connection_Misc_3 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_3"); }
        }

        private string _SecondarySearchField_Connection_Misc_4;
        [Column("SecondarySearchField_Connection_Misc_4")]
        public string SecondarySearchField_Connection_Misc_4
        {
            get { return _SecondarySearchField_Connection_Misc_4; }
            set { _SecondarySearchField_Connection_Misc_4 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_4"); }
        }

        private string _SecondarySearchField_Connection_Misc_5;
        [Column("SecondarySearchField_Connection_Misc_5")]
        public string SecondarySearchField_Connection_Misc_5
        {
            get { return _SecondarySearchField_Connection_Misc_5; }
            set { _SecondarySearchField_Connection_Misc_5 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_5"); }
        }

        private string _SecondarySearchField_Connection_Misc_6;
        [Column("SecondarySearchField_Connection_Misc_6")]
        public string SecondarySearchField_Connection_Misc_6
        {
            get { return _SecondarySearchField_Connection_Misc_6; }
            set { _SecondarySearchField_Connection_Misc_6 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_6"); }
        }

        private string _SecondarySearchField_Connection_Misc_7;
        [Column("SecondarySearchField_Connection_Misc_7")]
        public string SecondarySearchField_Connection_Misc_7
        {
            get { return _SecondarySearchField_Connection_Misc_7; }
            set { _SecondarySearchField_Connection_Misc_7 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_7"); }
        }

        private string _SecondarySearchField_Connection_Misc_8;
        [Column("SecondarySearchField_Connection_Misc_8")]
        public string SecondarySearchField_Connection_Misc_8
        {
            get { return _SecondarySearchField_Connection_Misc_8; }
            set { _SecondarySearchField_Connection_Misc_8 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_8"); }
        }

        private string _SecondarySearchField_Connection_Misc_9;
        [Column("SecondarySearchField_Connection_Misc_9")]
        public string SecondarySearchField_Connection_Misc_9
        {
            get { return _SecondarySearchField_Connection_Misc_9; }
            set { _SecondarySearchField_Connection_Misc_9 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_9"); }
        }

        private string _SecondarySearchField_Connection_Misc_10;
        [Column("SecondarySearchField_Connection_Misc_10")]
        public string SecondarySearchField_Connection_Misc_10
        {
            get { return _SecondarySearchField_Connection_Misc_10; }
            set { _SecondarySearchField_Connection_Misc_10 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_10"); }
        }

        /// <summary>
        /// Each property name carries the same suffix as its column, so Misc_11 here maps to
        /// SecondarySearchField_Connection_Misc_11; nothing in the class gives a numbered column
        /// any particular meaning.
        /// </summary>
        private string _SecondarySearchField_Connection_Misc_11;
        [Column("SecondarySearchField_Connection_Misc_11")]
        public string SecondarySearchField_Connection_Misc_11
        {
            get { return _SecondarySearchField_Connection_Misc_11; }
            set { _SecondarySearchField_Connection_Misc_11 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_11"); }
        }

        private string _SecondarySearchField_Connection_Misc_12;
        [Column("SecondarySearchField_Connection_Misc_12")]
        public string SecondarySearchField_Connection_Misc_12
        {
            get { return _SecondarySearchField_Connection_Misc_12; }
            set { _SecondarySearchField_Connection_Misc_12 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_12"); }
        }

        private string _SecondarySearchField_Connection_Misc_13;
        [Column("SecondarySearchField_Connection_Misc_13")]
        public string SecondarySearchField_Connection_Misc_13
        {
            get { return _SecondarySearchField_Connection_Misc_13; }
            set { _SecondarySearchField_Connection_Misc_13 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_13"); }
        }

        private string _SecondarySearchField_Connection_Misc_14;
        [Column("SecondarySearchField_Connection_Misc_14")]
        public string SecondarySearchField_Connection_Misc_14
        {
            get { return _SecondarySearchField_Connection_Misc_14; }
            set { _SecondarySearchField_Connection_Misc_14 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_14"); }
        }

        private string _SecondarySearchField_Connection_Misc_15;
        [Column("SecondarySearchField_Connection_Misc_15")]
        public string SecondarySearchField_Connection_Misc_15
        {
            get { return _SecondarySearchField_Connection_Misc_15; }
            set { _SecondarySearchField_Connection_Misc_15 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_15"); }
        }

        private string _SecondarySearchField_Connection_Misc_16;
        [Column("SecondarySearchField_Connection_Misc_16")]
        public string SecondarySearchField_Connection_Misc_16
        {
            get { return _SecondarySearchField_Connection_Misc_16; }
            set { _SecondarySearchField_Connection_Misc_16 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_16"); }
        }

        private string _SecondarySearchField_Connection_Misc_17;
        [Column("SecondarySearchField_Connection_Misc_17")]
        public string SecondarySearchField_Connection_Misc_17
        {
            get { return _SecondarySearchField_Connection_Misc_17; }
            set { _SecondarySearchField_Connection_Misc_17 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_17"); }
        }

        private string _SecondarySearchField_Connection_Misc_18;
        [Column("SecondarySearchField_Connection_Misc_18")]
        public string SecondarySearchField_Connection_Misc_18
        {
            get { return _SecondarySearchField_Connection_Misc_18; }
            set { _SecondarySearchField_Connection_Misc_18 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_18"); }
        }

        private string _SecondarySearchField_Connection_Misc_19;
        [Column("SecondarySearchField_Connection_Misc_19")]
        public string SecondarySearchField_Connection_Misc_19
        {
            get { return _SecondarySearchField_Connection_Misc_19; }
            set { _SecondarySearchField_Connection_Misc_19 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_19"); }
        }

        /// <summary>
        /// Misc_20 is the highest numbered column in the class. No length or content check happens
        /// on assignment, so the string is kept exactly as given.
        /// </summary>
        private string _SecondarySearchField_Connection_Misc_20;
        [Column("SecondarySearchField_Connection_Misc_20")]
        public string SecondarySearchField_Connection_Misc_20
        {
            get { return _SecondarySearchField_Connection_Misc_20; }
            set { _SecondarySearchField_Connection_Misc_20 = value; MarkColumnModified("SecondarySearchField_Connection_Misc_20"); }
        }

        /// <summary>
        /// Declared after the Misc run, but declaration order does not affect the mapping, because
        /// columns are matched by the names in their Column attributes. The name echoes SiteGUID,
        /// but no code here links the two, so setting one never updates the other.
        /// </summary>
        private string _SecondarySearchField_Site;
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchField_Site
        {
            get { return _SecondarySearchField_Site; }
            set { _SecondarySearchField_Site = value; MarkColumnModified("SecondarySearchField_Site"); }
        }

        /// <summary>
        /// This column is independent of ConnectionTypeGUID in the same way: each setter touches
        /// only its own field and reports only its own column. Keeping the two consistent is left
        /// to whoever assigns them.
        /// </summary>
        private string _SecondarySearchField_Connection_Type;
        [Column("SecondarySearchField_Connection_Type")]
        public string SecondarySearchField_Connection_Type
        {
            get { return _SecondarySearchField_Connection_Type; }
            // Like every other setter, this one reports exactly one column name, so a record where
            // only this property was assigned reports this single column.
            set { _SecondarySearchField_Connection_Type = value; MarkColumnModified("SecondarySearchField_Connection_Type"); }
        }
    }
}
