/*
 * Maps one row of VendorMediaImportEquipmentServiceDetailSingle, describing a single equipment or
 * service item. The row holds its names, install and delete dates, quantity and amounts, serial
 * number, location and billing period. It also holds the optional Guids of a media-import project,
 * project file and project group. The class declares no key and no constructor, and every setter
 * stores the value before calling MarkColumnModified with the matching column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportEquipmentServiceDetailSingle")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportEquipmentServiceDetailSingle : CairsDBRecord<VendorMediaImportEquipmentServiceDetailSingle>
    {
        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Equipment_or_Service_Type;
        [Column("Equipment_or_Service_Type")]
        public string Equipment_or_Service_Type
        {
            get { return _Equipment_or_Service_Type; }
            set { _Equipment_or_Service_Type = value; MarkColumnModified("Equipment_or_Service_Type"); }
        }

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
        /// Install_Date is non-nullable and reads DateTime.MinValue until assigned, whereas
        /// Delete_Date below is nullable, so an item with no delete date holds null.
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

        /// <summary>
        /// Quantity and the amount columns are independent nullable decimals, and the class does
        /// not compute Amount_Billed from Quantity. For example, a Quantity of 3 with an
        /// Amount_Billed of null is an accepted state.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        private decimal? _Amount_Billed;
        [Column("Amount_Billed")]
        public decimal? Amount_Billed
        {
            get { return _Amount_Billed; }
            set { _Amount_Billed = value; MarkColumnModified("Amount_Billed"); }
        }

        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }

        /// <summary>
        /// Bill_From_Date and Bill_To_Date are both nullable and unchecked against each other, so a
        /// row may hold either, both or neither, in any order.
        /// </summary>
        private System.DateTime? _Bill_From_Date;
        [Column("Bill_From_Date")]
        public System.DateTime? Bill_From_Date
        {
            get { return _Bill_From_Date; }
            set { _Bill_From_Date = value; MarkColumnModified("Bill_From_Date"); }
        }

        private System.DateTime? _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime? Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        /// <summary>
        /// Vendor_Equipment_Name is stored separately from Equipment_or_Service_Name; neither
        /// setter reads or changes the other.
        /// </summary>
        private string _Vendor_Equipment_Name;
        [Column("Vendor_Equipment_Name")]
        public string Vendor_Equipment_Name
        {
            get { return _Vendor_Equipment_Name; }
            set { _Vendor_Equipment_Name = value; MarkColumnModified("Vendor_Equipment_Name"); }
        }

        /// <summary>
        /// The three import Guids are nullable, so a detail row can exist without a project, file
        /// or group reference. They are stored independently, and nothing here checks that the file
        /// and group belong to the same project.
        /// </summary>
        private System.Guid? _VendorMediaImportProjectGUID;
        [Column("VendorMediaImportProjectGUID")]
        public System.Guid? VendorMediaImportProjectGUID
        {
            get { return _VendorMediaImportProjectGUID; }
            set { _VendorMediaImportProjectGUID = value; MarkColumnModified("VendorMediaImportProjectGUID"); }
        }

        private System.Guid? _VendorMediaImportPrjFileGUID;
        [Column("VendorMediaImportPrjFileGUID")]
        public System.Guid? VendorMediaImportPrjFileGUID
        {
            get { return _VendorMediaImportPrjFileGUID; }
            set { _VendorMediaImportPrjFileGUID = value; MarkColumnModified("VendorMediaImportPrjFileGUID"); }
        }

        private System.Guid? _VendorMediaImportPrjGroupGUID;
        [Column("VendorMediaImportPrjGroupGUID")]
        public System.Guid? VendorMediaImportPrjGroupGUID
        {
            get { return _VendorMediaImportPrjGroupGUID; }
            set { _VendorMediaImportPrjGroupGUID = value; MarkColumnModified("VendorMediaImportPrjGroupGUID"); }
        }
    }
}
