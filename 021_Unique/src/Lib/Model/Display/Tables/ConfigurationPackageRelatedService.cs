/*
 * Holds one row of SchemaPortalConfigurationPackageRelatedServices, a service or equipment entry
 * tied to a package by PackageGUID. Each row has a sort position, vendor, type, name, part,
 * recurring cost and five generic text columns. Each setter writes its backing field and then
 * passes the column name to MarkColumnModified. No primary key attribute is declared and the class
 * never generates a GUID, so GUID holds only what is loaded or assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SchemaPortalConfigurationPackageRelatedServices")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageRelatedService : CairsDBRecord<ConfigurationPackageRelatedService>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }

        /// <summary>
        /// A nullable short, so positions run from -32768 to 32767 and a row may have none; callers
        /// ordering by it must place the nulls themselves.
        /// </summary>
        private short? _Sort_Position;
        [Column("Sort_Position")]
        public short? Sort_Position
        {
            get { return _Sort_Position; }
            set { _Sort_Position = value; MarkColumnModified("Sort_Position"); }
        }

        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Equipment_Or_Service_Type;
        [Column("Equipment_Or_Service_Type")]
        public string Equipment_Or_Service_Type
        {
            get { return _Equipment_Or_Service_Type; }
            set { _Equipment_Or_Service_Type = value; MarkColumnModified("Equipment_Or_Service_Type"); }
        }

        /// <summary>
        /// This column spells 'or' in lower case, unlike Equipment_Or_Service_Type above. The
        /// string given to MarkColumnModified must keep that exact spelling to name the same
        /// column.
        /// </summary>
        private string _Equipment_or_Service_Name;
        [Column("Equipment_or_Service_Name")]
        public string Equipment_or_Service_Name
        {
            get { return _Equipment_or_Service_Name; }
            set { _Equipment_or_Service_Name = value; MarkColumnModified("Equipment_or_Service_Name"); }
        }

        private string _Part_Name;
        [Column("Part_Name")]
        public string Part_Name
        {
            get { return _Part_Name; }
            set { _Part_Name = value; MarkColumnModified("Part_Name"); }
        }

        /// <summary>
        /// Nullable, so an absent cost reads as null rather than zero; this row has no one-time
        /// cost column.
        /// </summary>
        private decimal? _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal? Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }

        /// <summary>
        /// ES_Misc_1 through ES_Misc_5 are all handled the same way; their text is stored as given
        /// and never interpreted by this class.
        /// </summary>
        private string _ES_Misc_1;
        [Column("ES_Misc_1")]
        public string ES_Misc_1
        {
            get { return _ES_Misc_1; }
            set { _ES_Misc_1 = value; MarkColumnModified("ES_Misc_1"); }
        }

        private string _ES_Misc_2;
        [Column("ES_Misc_2")]
        public string ES_Misc_2
        {
            get { return _ES_Misc_2; }
            set { _ES_Misc_2 = value; MarkColumnModified("ES_Misc_2"); }
        }

        private string _ES_Misc_3;
        [Column("ES_Misc_3")]
        public string ES_Misc_3
        {
            get { return _ES_Misc_3; }
            set { _ES_Misc_3 = value; MarkColumnModified("ES_Misc_3"); }
        }

        private string _ES_Misc_4;
        [Column("ES_Misc_4")]
        public string ES_Misc_4
        {
            get { return _ES_Misc_4; }
            set { _ES_Misc_4 = value; MarkColumnModified("ES_Misc_4"); }
        }

        private string _ES_Misc_5;
        [Column("ES_Misc_5")]
        public string ES_Misc_5
        {
            get { return _ES_Misc_5; }
            set { _ES_Misc_5 = value; MarkColumnModified("ES_Misc_5"); }
        }
    }
}
