/*
 * Maps rows of PackageOrderSelectionList, one per selectable package, with its name, description,
 * limit flags for site, organization and subscriber type, type and action codes, optional site,
 * organization and category Guids, a privacy flag, a sort order, a quantity to create and two cost
 * totals. No primary key is declared and no constructor runs, so GUID holds only what a caller or
 * the mapper sets. Every setter stores its value and passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PackageOrderSelectionList")]
    [ExplicitColumns]
    [DisplayModel]
    public class PackageOrderSelectionList : CairsDBRecord<PackageOrderSelectionList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Limit_By_Site and Limit_By_Organization are plain bools, whereas
        /// Limit_By_Subscriber_Type is a byte and can hold any of 256 values rather than two.
        /// </summary>
        private bool _Limit_By_Site;
        [Column("Limit_By_Site")]
        public bool Limit_By_Site
        {
            get { return _Limit_By_Site; }
            set { _Limit_By_Site = value; MarkColumnModified("Limit_By_Site"); }
        }

        private bool _Limit_By_Organization;
        [Column("Limit_By_Organization")]
        public bool Limit_By_Organization
        {
            get { return _Limit_By_Organization; }
            set { _Limit_By_Organization = value; MarkColumnModified("Limit_By_Organization"); }
        }

        private byte _Limit_By_Subscriber_Type;
        [Column("Limit_By_Subscriber_Type")]
        public byte Limit_By_Subscriber_Type
        {
            get { return _Limit_By_Subscriber_Type; }
            set { _Limit_By_Subscriber_Type = value; MarkColumnModified("Limit_By_Subscriber_Type"); }
        }

        /// <summary>
        /// Package_Type and Package_Action are byte codes; a cast from a larger integer wraps under
        /// unchecked arithmetic, so (byte)300 becomes 44.
        /// </summary>
        private byte _Package_Type;
        [Column("Package_Type")]
        public byte Package_Type
        {
            get { return _Package_Type; }
            set { _Package_Type = value; MarkColumnModified("Package_Type"); }
        }

        private byte _Package_Action;
        [Column("Package_Action")]
        public byte Package_Action
        {
            get { return _Package_Action; }
            set { _Package_Action = value; MarkColumnModified("Package_Action"); }
        }

        /// <summary>
        /// SiteGUID and OrganizationGUID are nullable and independent of the Limit_By flags, so a
        /// record can carry either, both or neither whatever those flags say.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private bool _Is_Private;
        [Column("Is_Private")]
        public bool Is_Private
        {
            get { return _Is_Private; }
            set { _Is_Private = value; MarkColumnModified("Is_Private"); }
        }

        private System.Guid? _PackageCategoryGUID;
        [Column("PackageCategoryGUID")]
        public System.Guid? PackageCategoryGUID
        {
            get { return _PackageCategoryGUID; }
            set { _PackageCategoryGUID = value; MarkColumnModified("PackageCategoryGUID"); }
        }

        /// <summary>
        /// Nullable; Nullable.Compare puts null before any number, so packages without a SortOrder
        /// come first in an ascending sort unless that case is handled.
        /// </summary>
        private int? _SortOrder;
        [Column("SortOrder")]
        public int? SortOrder
        {
            get { return _SortOrder; }
            set { _SortOrder = value; MarkColumnModified("SortOrder"); }
        }

        /// <summary>
        /// A non-nullable int that starts at 0 on a new record until it is assigned.
        /// </summary>
        private int _Quantity_To_Create;
        [Column("Quantity_To_Create")]
        public int Quantity_To_Create
        {
            get { return _Quantity_To_Create; }
            set { _Quantity_To_Create = value; MarkColumnModified("Quantity_To_Create"); }
        }

        /// <summary>
        /// Both totals are nullable decimals, so adding them with + gives null if either is null:
        /// 12.50 plus null is null, not 12.50.
        /// </summary>
        private decimal? _Total_One_Time_Cost;
        [Column("Total_One_Time_Cost")]
        public decimal? Total_One_Time_Cost
        {
            get { return _Total_One_Time_Cost; }
            set { _Total_One_Time_Cost = value; MarkColumnModified("Total_One_Time_Cost"); }
        }

        private decimal? _Total_Recurring_Cost;
        [Column("Total_Recurring_Cost")]
        public decimal? Total_Recurring_Cost
        {
            get { return _Total_Recurring_Cost; }
            set { _Total_Recurring_Cost = value; MarkColumnModified("Total_Recurring_Cost"); }
        }
    }
}
