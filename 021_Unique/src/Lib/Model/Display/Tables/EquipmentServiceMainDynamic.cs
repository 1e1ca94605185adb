/*
 * Maps the EquipmentServiceMainDynamic source onto twenty-six columns that match
 * EquipmentServiceMain except that Abbreviation is absent. Unlike that class, it declares no
 * [PrimaryKey] and has no constructor. As a result, GUID is not generated on creation and stays at
 * its default until a row or caller assigns it. Each property is a private backing field plus a
 * setter that writes the field and then reports the column name to the CairsDBRecord base through
 * MarkColumnModified, on every assignment.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [ExplicitColumns] limits mapping to members marked [Column], and [Serializable] includes the
    /// private backing fields, so a new field added without [NonSerialized] is serialized too.
    /// </summary>
    [Serializable]
    [TableName("EquipmentServiceMainDynamic")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceMainDynamic : CairsDBRecord<EquipmentServiceMainDynamic>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Since nothing assigns GUID on construction, MarkColumnModified runs for it only when
            // this setter is called.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Equipment_or_Service_Name;
        [Column("Equipment_or_Service_Name")]
        public string Equipment_or_Service_Name
        {
            get { return _Equipment_or_Service_Name; }
            set { _Equipment_or_Service_Name = value; MarkColumnModified("Equipment_or_Service_Name"); }
        }

        /// <summary>
        /// Non-nullable, like GUID; the other reference identifiers further down are Guid? and may
        /// be null.
        /// </summary>
        private System.Guid _EquipmentServiceTypeGUID;
        [Column("EquipmentServiceTypeGUID")]
        public System.Guid EquipmentServiceTypeGUID
        {
            get { return _EquipmentServiceTypeGUID; }
            set { _EquipmentServiceTypeGUID = value; MarkColumnModified("EquipmentServiceTypeGUID"); }
        }

        /// <summary>
        /// One_Time_Cost and Recurring_Cost are decimal?; with One_Time_Cost 20 and Recurring_Cost
        /// null, their sum in C# is null. Callers who want 20 must use GetValueOrDefault(), which
        /// treats null as 0.
        /// </summary>
        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        private decimal? _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal? Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }

        /// <summary>
        /// The three billing-policy fields are byte?, holding null or 0 to 255; the class stores
        /// whatever it is given without checking it.
        /// </summary>
        private byte? _Zero_Cost_Billing_Policy;
        [Column("Zero_Cost_Billing_Policy")]
        public byte? Zero_Cost_Billing_Policy
        {
            get { return _Zero_Cost_Billing_Policy; }
            set { _Zero_Cost_Billing_Policy = value; MarkColumnModified("Zero_Cost_Billing_Policy"); }
        }

        private byte? _Vendor_Import_Charge_Billing_Policy;
        [Column("Vendor_Import_Charge_Billing_Policy")]
        public byte? Vendor_Import_Charge_Billing_Policy
        {
            get { return _Vendor_Import_Charge_Billing_Policy; }
            set { _Vendor_Import_Charge_Billing_Policy = value; MarkColumnModified("Vendor_Import_Charge_Billing_Policy"); }
        }

        private byte? _System_Charge_Billing_Policy;
        [Column("System_Charge_Billing_Policy")]
        public byte? System_Charge_Billing_Policy
        {
            get { return _System_Charge_Billing_Policy; }
            set { _System_Charge_Billing_Policy = value; MarkColumnModified("System_Charge_Billing_Policy"); }
        }

        /// <summary>
        /// Part_Number and Part_Name are separate string columns; nothing here ties one to the
        /// other.
        /// </summary>
        private string _Part_Number;
        [Column("Part_Number")]
        public string Part_Number
        {
            get { return _Part_Number; }
            set { _Part_Number = value; MarkColumnModified("Part_Number"); }
        }

        private string _Part_Name;
        [Column("Part_Name")]
        public string Part_Name
        {
            get { return _Part_Name; }
            set { _Part_Name = value; MarkColumnModified("Part_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// VendorGUID and Vendor_Equipment_Name are independent: either can be set without the
        /// other.
        /// </summary>
        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        private string _Vendor_Equipment_Name;
        [Column("Vendor_Equipment_Name")]
        public string Vendor_Equipment_Name
        {
            get { return _Vendor_Equipment_Name; }
            set { _Vendor_Equipment_Name = value; MarkColumnModified("Vendor_Equipment_Name"); }
        }

        /// <summary>
        /// ServiceProviderGUID and ManufacturerGUID are optional Guid? references.
        /// </summary>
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

        /// <summary>
        /// The medium and low safety stock levels are separate decimal? values; no order between
        /// them is checked, and either may be null.
        /// </summary>
        private decimal? _Medium_Safety_Stock_Level;
        [Column("Medium_Safety_Stock_Level")]
        public decimal? Medium_Safety_Stock_Level
        {
            get { return _Medium_Safety_Stock_Level; }
            set { _Medium_Safety_Stock_Level = value; MarkColumnModified("Medium_Safety_Stock_Level"); }
        }

        private decimal? _Low_Safety_Stock_Level;
        [Column("Low_Safety_Stock_Level")]
        public decimal? Low_Safety_Stock_Level
        {
            get { return _Low_Safety_Stock_Level; }
            set { _Low_Safety_Stock_Level = value; MarkColumnModified("Low_Safety_Stock_Level"); }
        }

        /// <summary>
        /// TypeOfServiceGUID and ReportCategoryGUID are Guid?, whereas Category below holds text.
        /// </summary>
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

        private string _Category;
        [Column("Category")]
        public string Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        /// <summary>
        /// Notes accepts any string, including null.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// ES_Misc_1 through ES_Misc_5 are five independent strings; setting one marks only that
        /// column as modified.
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

        /// <summary>
        /// ES_Misc_5 is the last mapped column; adding another needs both a [Column] attribute and
        /// a matching name passed to MarkColumnModified.
        /// </summary>
        private string _ES_Misc_5;
        [Column("ES_Misc_5")]
        public string ES_Misc_5
        {
            get { return _ES_Misc_5; }
            set { _ES_Misc_5 = value; MarkColumnModified("ES_Misc_5"); }
        }
    }
}
