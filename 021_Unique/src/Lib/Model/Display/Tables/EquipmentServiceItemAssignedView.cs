/*
 * Maps one row of the EquipmentServiceItemAssignedView source to a serializable record. Each
 * getter returns a private field, and each setter stores the value and passes its column name to
 * the base record's MarkColumnModified. Alongside ids, dates, quantity and costs it carries
 * display text such as the directory number and equipment names, and computes nothing from them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentServiceItemAssignedView")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemAssignedView : CairsDBRecord<EquipmentServiceItemAssignedView>
    {
        /// <summary>
        /// Setters mark the column even when the value does not change. Renaming a property means
        /// keeping its Column attribute and its MarkColumnModified string identical.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// Equipment_Or_Service_Type is a string here, whereas
        /// EquipmentServiceItemAssignedListDynamic holds the type as EquipmentServiceTypeGUID plus
        /// an Is_Service_Type bool. This class does no conversion between the two forms.
        /// </summary>
        private string _Equipment_Or_Service_Type;
        [Column("Equipment_Or_Service_Type")]
        public string Equipment_Or_Service_Type
        {
            get { return _Equipment_Or_Service_Type; }
            set { _Equipment_Or_Service_Type = value; MarkColumnModified("Equipment_Or_Service_Type"); }
        }

        private string _Equipment_Or_Service_Name;
        [Column("Equipment_Or_Service_Name")]
        public string Equipment_Or_Service_Name
        {
            get { return _Equipment_Or_Service_Name; }
            set { _Equipment_Or_Service_Name = value; MarkColumnModified("Equipment_Or_Service_Name"); }
        }

        private string _Vendor_Equipment_Name;
        [Column("Vendor_Equipment_Name")]
        public string Vendor_Equipment_Name
        {
            get { return _Vendor_Equipment_Name; }
            set { _Vendor_Equipment_Name = value; MarkColumnModified("Vendor_Equipment_Name"); }
        }

        /// <summary>
        /// Install_Date is non-nullable and reads DateTime.MinValue on a fresh instance.
        /// Delete_Date below is nullable.
        /// </summary>
        private System.DateTime _Install_Date;
        [Column("Install_Date")]
        public System.DateTime Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private System.DateTime? _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime? Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }

        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        /// <summary>
        /// Amount_Billed and One_Time_Cost are separate decimal? columns, each keeping null
        /// distinct from 0. Amount_Billed is not derived here from One_Time_Cost or Quantity.
        /// </summary>
        private decimal? _Amount_Billed;
        [Column("Amount_Billed")]
        public decimal? Amount_Billed
        {
            get { return _Amount_Billed; }
            set { _Amount_Billed = value; MarkColumnModified("Amount_Billed"); }
        }

        private System.Guid? _VendorMediaImportProjectGUID;
        [Column("VendorMediaImportProjectGUID")]
        public System.Guid? VendorMediaImportProjectGUID
        {
            get { return _VendorMediaImportProjectGUID; }
            set { _VendorMediaImportProjectGUID = value; MarkColumnModified("VendorMediaImportProjectGUID"); }
        }

        /// <summary>
        /// These three import ids use the full "Project" spelling in their column names, unlike the
        /// "Prj" names in EquipmentServiceItemAssignedListDynamic.
        /// </summary>
        private System.Guid? _VendorMediaImportProjectFileGUID;
        [Column("VendorMediaImportProjectFileGUID")]
        public System.Guid? VendorMediaImportProjectFileGUID
        {
            get { return _VendorMediaImportProjectFileGUID; }
            set { _VendorMediaImportProjectFileGUID = value; MarkColumnModified("VendorMediaImportProjectFileGUID"); }
        }

        private System.Guid? _VendorMediaImportProjectGroupGUID;
        [Column("VendorMediaImportProjectGroupGUID")]
        public System.Guid? VendorMediaImportProjectGroupGUID
        {
            get { return _VendorMediaImportProjectGroupGUID; }
            set { _VendorMediaImportProjectGroupGUID = value; MarkColumnModified("VendorMediaImportProjectGroupGUID"); }
        }

        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }
    }
}
