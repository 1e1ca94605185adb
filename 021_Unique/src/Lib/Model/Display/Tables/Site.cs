/*
 * Maps a Site row, keyed by a generated GUID. ParentGUID points from a site to an optional parent,
 * and Site_Level holds its level, so the rows can form a tree. The remaining columns hold
 * descriptive text, optional links to other records by GUID, a portal visibility flag, and a set
 * of pricing and billing values. Every setter reports its column name to MarkColumnModified, and
 * the constructor fills GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Site")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Site : CairsDBRecord<Site>
    {
        /// <summary>
        /// Sets GUID through the property, so a new Site is keyed and already flags GUID as
        /// modified.
        /// </summary>
        public Site()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so a site with null here has no parent in this table.
        /// </summary>
        private System.Guid? _ParentGUID;
        [Column("ParentGUID")]
        public System.Guid? ParentGUID
        {
            get { return _ParentGUID; }
            set { _ParentGUID = value; MarkColumnModified("ParentGUID"); }
        }

        /// <summary>
        /// A byte level, 0 to 255, with the same type as Level_Number in SiteLevel.
        /// </summary>
        private byte _Site_Level;
        [Column("Site_Level")]
        public byte Site_Level
        {
            get { return _Site_Level; }
            set { _Site_Level = value; MarkColumnModified("Site_Level"); }
        }

        private string _Site_Code;
        [Column("Site_Code")]
        public string Site_Code
        {
            get { return _Site_Code; }
            set { _Site_Code = value; MarkColumnModified("Site_Code"); }
        }

        /// <summary>
        /// C# forbids a member named the same as its enclosing type, so the property is called
        /// _Site and the backing field __Site. The Column attribute still maps it to the Site
        /// column.
        /// </summary>
        private string __Site;
        [Column("Site")]
        public string _Site
        {
            get { return __Site; }
            set { __Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// These two references are nullable, so a site may leave either unset.
        /// </summary>
        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        private string _Site_Description;
        [Column("Site_Description")]
        public string Site_Description
        {
            get { return _Site_Description; }
            set { _Site_Description = value; MarkColumnModified("Site_Description"); }
        }

        private System.Guid? _CommandingOfficerGUID;
        [Column("CommandingOfficerGUID")]
        public System.Guid? CommandingOfficerGUID
        {
            get { return _CommandingOfficerGUID; }
            set { _CommandingOfficerGUID = value; MarkColumnModified("CommandingOfficerGUID"); }
        }

        /// <summary>
        /// Defaults to false, so a new site is not hidden unless this is set.
        /// </summary>
        private bool _Hide_Site_In_Portal;
        [Column("Hide_Site_In_Portal")]
        public bool Hide_Site_In_Portal
        {
            get { return _Hide_Site_In_Portal; }
            set { _Hide_Site_In_Portal = value; MarkColumnModified("Hide_Site_In_Portal"); }
        }

        /// <summary>
        /// A nullable Guid rather than a name, so it links by key.
        /// </summary>
        private System.Guid? _Call_Pricing_Group;
        [Column("Call_Pricing_Group")]
        public System.Guid? Call_Pricing_Group
        {
            get { return _Call_Pricing_Group; }
            set { _Call_Pricing_Group = value; MarkColumnModified("Call_Pricing_Group"); }
        }

        /// <summary>
        /// Stored as a string, so leading zeros or non-digit characters are kept as given.
        /// </summary>
        private string _Site_911_Prefix;
        [Column("Site_911_Prefix")]
        public string Site_911_Prefix
        {
            get { return _Site_911_Prefix; }
            set { _Site_911_Prefix = value; MarkColumnModified("Site_911_Prefix"); }
        }

        /// <summary>
        /// An int with no range check here.
        /// </summary>
        private int _Unit_Value;
        [Column("Unit_Value")]
        public int Unit_Value
        {
            get { return _Unit_Value; }
            set { _Unit_Value = value; MarkColumnModified("Unit_Value"); }
        }

        /// <summary>
        /// A byte, so the interval holds 0 to 255.
        /// </summary>
        private byte _Billing_Interval;
        [Column("Billing_Interval")]
        public byte Billing_Interval
        {
            get { return _Billing_Interval; }
            set { _Billing_Interval = value; MarkColumnModified("Billing_Interval"); }
        }

        /// <summary>
        /// Two independent flags; both default to false, and nothing here stops both from being
        /// true.
        /// </summary>
        private bool _Round_First_Period;
        [Column("Round_First_Period")]
        public bool Round_First_Period
        {
            get { return _Round_First_Period; }
            set { _Round_First_Period = value; MarkColumnModified("Round_First_Period"); }
        }

        private bool _Round_to_Next_Period;
        [Column("Round_to_Next_Period")]
        public bool Round_to_Next_Period
        {
            get { return _Round_to_Next_Period; }
            set { _Round_to_Next_Period = value; MarkColumnModified("Round_to_Next_Period"); }
        }

        /// <summary>
        /// Rax may be null, while Cxgrp is a string; both are mapped as they stand.
        /// </summary>
        private int? _Rax;
        [Column("Rax")]
        public int? Rax
        {
            get { return _Rax; }
            set { _Rax = value; MarkColumnModified("Rax"); }
        }

        private string _Cxgrp;
        [Column("Cxgrp")]
        public string Cxgrp
        {
            get { return _Cxgrp; }
            set { _Cxgrp = value; MarkColumnModified("Cxgrp"); }
        }
    }
}
