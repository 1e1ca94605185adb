/*
 * Maps the GlobalSearchBillableCost table to a flat object. Its single primary search field is an
 * equipment name, and it carries cost amounts, safety stock levels, free text and reference GUIDs.
 * The non-nullable EquipmentServiceTypeGUID comes first among the references, followed by five
 * nullable GUIDs for vendor, service provider, manufacturer, type of service and report category.
 * Each of those five has a matching name string further down. Costs and stock levels are nullable
 * decimals, so any of them can be absent. Each setter stores the value and passes the column's
 * name to MarkColumnModified, using the same text as its Column attribute. The class declares no
 * primary key attribute and no constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchBillableCost")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchBillableCost : CairsDBRecord<GlobalSearchBillableCost>
    {
        private System.Guid _GUID;
        /// <summary>
        /// GUID is a non-nullable Guid that nothing in this class assigns. It holds whatever value
        /// is set on it.
        /// </summary>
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

        private System.Guid _EquipmentServiceTypeGUID;
        /// <summary>
        /// EquipmentServiceTypeGUID is non-nullable, while every other reference GUID here is
        /// nullable. Only this one cannot read back as null, and its text counterpart is
        /// SecondarySearchField_Equipment_Or_Service_Type.
        /// </summary>
        [Column("EquipmentServiceTypeGUID")]
        public System.Guid EquipmentServiceTypeGUID
        {
            get { return _EquipmentServiceTypeGUID; }
            set { _EquipmentServiceTypeGUID = value; MarkColumnModified("EquipmentServiceTypeGUID"); }
        }

        private System.Guid? _VendorGUID;
        /// <summary>
        /// VendorGUID starts the run of five nullable references. Each one has its own name column
        /// lower down, and setting a GUID does not change the name column or the other way round.
        /// </summary>
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private System.Guid? _ServiceProviderGUID;
        [Column("ServiceProviderGUID")]
        public System.Guid? ServiceProviderGUID
        {
            get { return _ServiceProviderGUID; }
            set { _ServiceProviderGUID = value; MarkColumnModified("ServiceProviderGUID"); }
        }

        private System.Guid? _ManufacturerGUID;
        [Column("ManufacturerGUID")]
        public System.Guid? ManufacturerGUID
        {
            get { return _ManufacturerGUID; }
            set { _ManufacturerGUID = value; MarkColumnModified("ManufacturerGUID"); }
        }

        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        private System.Guid? _ReportCategoryGUID;
        [Column("ReportCategoryGUID")]
        public System.Guid? ReportCategoryGUID
        {
            get { return _ReportCategoryGUID; }
            set { _ReportCategoryGUID = value; MarkColumnModified("ReportCategoryGUID"); }
        }

        private string _PrimarySearchField_Equipment_Name;
        /// <summary>
        /// This is the only PrimarySearchField_ column in the class. Every other search column here
        /// carries the SecondarySearchField_ prefix.
        /// </summary>
        [Column("PrimarySearchField_Equipment_Name")]
        public string PrimarySearchField_Equipment_Name
        {
            get { return _PrimarySearchField_Equipment_Name; }
            set { _PrimarySearchField_Equipment_Name = value; MarkColumnModified("PrimarySearchField_Equipment_Name"); }
        }

        private string _SecondarySearchField_Vendor_Equipment_Name;
        /// <summary>
        /// Vendor_Equipment_Name is a separate text column from Equipment_Name above. Each is
        /// marked modified on its own.
        /// </summary>
        [Column("SecondarySearchField_Vendor_Equipment_Name")]
        public string SecondarySearchField_Vendor_Equipment_Name
        {
            get { return _SecondarySearchField_Vendor_Equipment_Name; }
            set { _SecondarySearchField_Vendor_Equipment_Name = value; MarkColumnModified("SecondarySearchField_Vendor_Equipment_Name"); }
        }

        private string _SecondarySearchField_Part_Name;
        [Column("SecondarySearchField_Part_Name")]
        public string SecondarySearchField_Part_Name
        {
            get { return _SecondarySearchField_Part_Name; }
            set { _SecondarySearchField_Part_Name = value; MarkColumnModified("SecondarySearchField_Part_Name"); }
        }

        private string _SecondarySearchField_Part_Number;
        /// <summary>
        /// The part number is held as text, so its characters are stored as given and are not
        /// converted to a number.
        /// </summary>
        [Column("SecondarySearchField_Part_Number")]
        public string SecondarySearchField_Part_Number
        {
            get { return _SecondarySearchField_Part_Number; }
            set { _SecondarySearchField_Part_Number = value; MarkColumnModified("SecondarySearchField_Part_Number"); }
        }

        private string _SecondarySearchField_Description;
        [Column("SecondarySearchField_Description")]
        public string SecondarySearchField_Description
        {
            get { return _SecondarySearchField_Description; }
            set { _SecondarySearchField_Description = value; MarkColumnModified("SecondarySearchField_Description"); }
        }

        private string _SecondarySearchField_Abbreviation;
        [Column("SecondarySearchField_Abbreviation")]
        public string SecondarySearchField_Abbreviation
        {
            get { return _SecondarySearchField_Abbreviation; }
            set { _SecondarySearchField_Abbreviation = value; MarkColumnModified("SecondarySearchField_Abbreviation"); }
        }

        private decimal? _SecondarySearchField_One_Time_Cost;
        /// <summary>
        /// Costs use decimal, which keeps base-10 amounts exact: 0.10 plus 0.20 gives exactly 0.30,
        /// which double arithmetic would not. Because the type is nullable, null and zero are
        /// different values.
        /// </summary>
        [Column("SecondarySearchField_One_Time_Cost")]
        public decimal? SecondarySearchField_One_Time_Cost
        {
            get { return _SecondarySearchField_One_Time_Cost; }
            set { _SecondarySearchField_One_Time_Cost = value; MarkColumnModified("SecondarySearchField_One_Time_Cost"); }
        }

        private decimal? _SecondarySearchField_Recurring_Cost;
        /// <summary>
        /// Recurring_Cost is separate from One_Time_Cost, and nothing here adds the two or relates
        /// one to the other.
        /// </summary>
        [Column("SecondarySearchField_Recurring_Cost")]
        public decimal? SecondarySearchField_Recurring_Cost
        {
            get { return _SecondarySearchField_Recurring_Cost; }
            set { _SecondarySearchField_Recurring_Cost = value; MarkColumnModified("SecondarySearchField_Recurring_Cost"); }
        }

        private string _SecondarySearchField_Zero_Cost_Billing_Policy;
        /// <summary>
        /// This is free text rather than an enum, so it can hold any string the table stores. This
        /// class does not check it against the cost columns.
        /// </summary>
        [Column("SecondarySearchField_Zero_Cost_Billing_Policy")]
        public string SecondarySearchField_Zero_Cost_Billing_Policy
        {
            get { return _SecondarySearchField_Zero_Cost_Billing_Policy; }
            set { _SecondarySearchField_Zero_Cost_Billing_Policy = value; MarkColumnModified("SecondarySearchField_Zero_Cost_Billing_Policy"); }
        }

        private decimal? _SecondarySearchField_Medium_Safety_Stock_Level;
        /// <summary>
        /// Safety stock levels are nullable decimals, so fractional levels such as 2.5 are kept.
        /// Nothing here requires the low level to be below the medium level.
        /// </summary>
        [Column("SecondarySearchField_Medium_Safety_Stock_Level")]
        public decimal? SecondarySearchField_Medium_Safety_Stock_Level
        {
            get { return _SecondarySearchField_Medium_Safety_Stock_Level; }
            set { _SecondarySearchField_Medium_Safety_Stock_Level = value; MarkColumnModified("SecondarySearchField_Medium_Safety_Stock_Level"); }
        }

        private decimal? _SecondarySearchField_Low_Safety_Stock_Level;
        [Column("SecondarySearchField_Low_Safety_Stock_Level")]
        public decimal? SecondarySearchField_Low_Safety_Stock_Level
        {
            get { return _SecondarySearchField_Low_Safety_Stock_Level; }
            set { _SecondarySearchField_Low_Safety_Stock_Level = value; MarkColumnModified("SecondarySearchField_Low_Safety_Stock_Level"); }
        }

        private string _SecondarySearchField_Category;
        /// <summary>
        /// Category is its own column, separate from SecondarySearchField_Report_Category at the
        /// end and from ReportCategoryGUID.
        /// </summary>
        [Column("SecondarySearchField_Category")]
        public string SecondarySearchField_Category
        {
            get { return _SecondarySearchField_Category; }
            set { _SecondarySearchField_Category = value; MarkColumnModified("SecondarySearchField_Category"); }
        }

        private string _SecondarySearchField_Notes;
        [Column("SecondarySearchField_Notes")]
        public string SecondarySearchField_Notes
        {
            get { return _SecondarySearchField_Notes; }
            set { _SecondarySearchField_Notes = value; MarkColumnModified("SecondarySearchField_Notes"); }
        }

        private string _SecondarySearchField_ES_Misc_1;
        /// <summary>
        /// These five miscellaneous columns use the ES_Misc spelling, which differs from the Misc
        /// and Miscellaneous spellings in the other classes. The exact text must be used in both
        /// the Column attribute and MarkColumnModified.
        /// </summary>
        [Column("SecondarySearchField_ES_Misc_1")]
        public string SecondarySearchField_ES_Misc_1
        {
            get { return _SecondarySearchField_ES_Misc_1; }
            set { _SecondarySearchField_ES_Misc_1 = value; MarkColumnModified("SecondarySearchField_ES_Misc_1"); }
        }

        private string _SecondarySearchField_ES_Misc_2;
        [Column("SecondarySearchField_ES_Misc_2")]
        public string SecondarySearchField_ES_Misc_2
        {
            get { return _SecondarySearchField_ES_Misc_2; }
            set { _SecondarySearchField_ES_Misc_2 = value; MarkColumnModified("SecondarySearchField_ES_Misc_2"); }
        }

        private string _SecondarySearchField_ES_Misc_3;
        [Column("SecondarySearchField_ES_Misc_3")]
        public string SecondarySearchField_ES_Misc_3
        {
            get { return _SecondarySearchField_ES_Misc_3; }
            set { _SecondarySearchField_ES_Misc_3 = value; MarkColumnModified("SecondarySearchField_ES_Misc_3"); }
        }

        private string _SecondarySearchField_ES_Misc_4;
        [Column("SecondarySearchField_ES_Misc_4")]
        public string SecondarySearchField_ES_Misc_4
        {
            get { return _SecondarySearchField_ES_Misc_4; }
            set { _SecondarySearchField_ES_Misc_4 = value; MarkColumnModified("SecondarySearchField_ES_Misc_4"); }
        }

        private string _SecondarySearchField_ES_Misc_5;
        [Column("SecondarySearchField_ES_Misc_5")]
        public string SecondarySearchField_ES_Misc_5
        {
            get { return _SecondarySearchField_ES_Misc_5; }
            set { _SecondarySearchField_ES_Misc_5 = value; MarkColumnModified("SecondarySearchField_ES_Misc_5"); }
        }

        private string _SecondarySearchField_Equipment_Or_Service_Type;
        /// <summary>
        /// This is the text column that goes with the non-nullable EquipmentServiceTypeGUID.
        /// Nothing here keeps the two in step.
        /// </summary>
        [Column("SecondarySearchField_Equipment_Or_Service_Type")]
        public string SecondarySearchField_Equipment_Or_Service_Type
        {
            get { return _SecondarySearchField_Equipment_Or_Service_Type; }
            set { _SecondarySearchField_Equipment_Or_Service_Type = value; MarkColumnModified("SecondarySearchField_Equipment_Or_Service_Type"); }
        }

        private string _SecondarySearchField_Vendor_Name;
        [Column("SecondarySearchField_Vendor_Name")]
        public string SecondarySearchField_Vendor_Name
        {
            get { return _SecondarySearchField_Vendor_Name; }
            set { _SecondarySearchField_Vendor_Name = value; MarkColumnModified("SecondarySearchField_Vendor_Name"); }
        }

        private string _SecondarySearchField_ServiceProvider_Name;
        [Column("SecondarySearchField_ServiceProvider_Name")]
        public string SecondarySearchField_ServiceProvider_Name
        {
            get { return _SecondarySearchField_ServiceProvider_Name; }
            set { _SecondarySearchField_ServiceProvider_Name = value; MarkColumnModified("SecondarySearchField_ServiceProvider_Name"); }
        }

        private string _SecondarySearchField_Manufacturer_Name;
        [Column("SecondarySearchField_Manufacturer_Name")]
        public string SecondarySearchField_Manufacturer_Name
        {
            get { return _SecondarySearchField_Manufacturer_Name; }
            set { _SecondarySearchField_Manufacturer_Name = value; MarkColumnModified("SecondarySearchField_Manufacturer_Name"); }
        }

        private string _SecondarySearchField_Type_of_Service_Name;
        /// <summary>
        /// Type_of_Service_Name has a lowercase "of", unlike the other column names. Any code that
        /// builds column names as strings must use that exact form.
        /// </summary>
        [Column("SecondarySearchField_Type_of_Service_Name")]
        public string SecondarySearchField_Type_of_Service_Name
        {
            get { return _SecondarySearchField_Type_of_Service_Name; }
            set { _SecondarySearchField_Type_of_Service_Name = value; MarkColumnModified("SecondarySearchField_Type_of_Service_Name"); }
        }

        private string _SecondarySearchField_Report_Category;
        /// <summary>
        /// Report_Category is the last of the five name columns that go with the nullable reference
        /// GUIDs above. It pairs with ReportCategoryGUID.
        /// </summary>
        [Column("SecondarySearchField_Report_Category")]
        public string SecondarySearchField_Report_Category
        {
            get { return _SecondarySearchField_Report_Category; }
            set { _SecondarySearchField_Report_Category = value; MarkColumnModified("SecondarySearchField_Report_Category"); }
        }
    }
}
