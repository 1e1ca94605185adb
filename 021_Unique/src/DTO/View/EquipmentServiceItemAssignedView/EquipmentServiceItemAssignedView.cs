namespace Unique.DTO.View.EquipmentServiceItemAssignedView {
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;


    //================================================================               
    //Pls Define found Prefix/Suffix at --> Root/GlobalConstant/_module_PreFixAdditions.cs::
    //================================================================               
    //srABC_ 
    //ABCPre_ 
    //ABCDTOAdd_ 

    /// <summary>
    /// Schema Definition of the table : EquipmentServiceItemAssignedView
    /// </summary>
    public class SchemaDef
    {


        //tbl	EquipmentServiceItemAssignedView
        public const string TableOrViewName = "EquipmentServiceItemAssignedView";


        //-----------------------
        //tblfd	GUID
        public const string FdGUID = "GUID";

        //tblfd	Directory_Number
        public const string FdDirectoryNumber = "Directory_Number";

        //tblfd	Equipment_Or_Service_Type
        public const string FdEquipmentOrServiceType = "Equipment_Or_Service_Type";

        //tblfd	Equipment_Or_Service_Name
        public const string FdEquipmentOrServiceName = "Equipment_Or_Service_Name";

        //tblfd	Vendor_Equipment_Name
        public const string FdVendorEquipmentName = "Vendor_Equipment_Name";

        //tblfd	Install_Date
        public const string FdInstallDate = "Install_Date";

        //tblfd	Delete_Date
        public const string FdDeleteDate = "Delete_Date";

        //tblfd	Quantity
        public const string FdQuantity = "Quantity";

        //tblfd	Serial_Number
        public const string FdSerialNumber = "Serial_Number";

        //tblfd	Amount_Billed
        public const string FdAmountBilled = "Amount_Billed";

        //tblfd	VendorMediaImportProjectGUID
        public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";

        //tblfd	VendorMediaImportProjectFileGUID
        public const string FdVendorMediaImportProjectFileGUID = "VendorMediaImportProjectFileGUID";

        //tblfd	VendorMediaImportProjectGroupGUID
        public const string FdVendorMediaImportProjectGroupGUID = "VendorMediaImportProjectGroupGUID";

        //tblfd	One_Time_Cost
        public const string FdOneTimeCost = "One_Time_Cost";

    } //class

    //================================================================               
    //END Pls Define found Prefix/Suffix at --> Root/GlobalConstant/_module_PreFixAdditions.cs::
    //================================================================


    /// <summary>
    /// Fd = Field Name with BrwoserTableCell.FieldName Prefix
    /// Fn = Field Name with "." /	BrwoserTableCell.TableName
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// Returns the same constant as SchemaDef.TableOrViewName. It must stay equal to the
        /// TableName and TableOrView attributes on DTOBasic, or names built here will point at a
        /// different view than the one NPoco reads rows from.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        //-----------------------
        //tblfd	GUID
        public string FnGUID(bool includeTableName = false)
        {
            // These Fd strings and the Column attributes on DTOBasic name the same columns.
            // Nothing links them at compile time, so renaming a column means changing both.
            string fieldName = SchemaDef.FdGUID;
            // The default false returns the bare name, "GUID". Every view in this set has a GUID
            // column, so pass true whenever a query joins two of them.
            if (includeTableName)
            {
                // This is plain concatenation with no brackets or quoting, and it gives
                // "EquipmentServiceItemAssignedView.GUID". It qualifies by the view name, not by
                // any alias a query may give the view.
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Directory_Number
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            // Gives "Directory_Number", or "EquipmentServiceItemAssignedView.Directory_Number"
            // when includeTableName is true.
            string fieldName = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Equipment_Or_Service_Type
        public string FnEquipmentOrServiceType(bool includeTableName = false)
        {
            // Same pattern for "Equipment_Or_Service_Type": the bare name, or the view name, a dot
            // and that name.
            string fieldName = SchemaDef.FdEquipmentOrServiceType;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Equipment_Or_Service_Name
        public string FnEquipmentOrServiceName(bool includeTableName = false)
        {
            // Same pattern for "Equipment_Or_Service_Name".
            string fieldName = SchemaDef.FdEquipmentOrServiceName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Vendor_Equipment_Name
        public string FnVendorEquipmentName(bool includeTableName = false)
        {
            // Same pattern for "Vendor_Equipment_Name".
            string fieldName = SchemaDef.FdVendorEquipmentName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Install_Date
        public string FnInstallDate(bool includeTableName = false)
        {
            // Same pattern for "Install_Date", which maps to a non-nullable DateTime on DTOBasic.
            string fieldName = SchemaDef.FdInstallDate;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Delete_Date
        public string FnDeleteDate(bool includeTableName = false)
        {
            // "Delete_Date" pairs with a nullable DateTime on DTOBasic, so rows may carry no value
            // in this column.
            string fieldName = SchemaDef.FdDeleteDate;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Quantity
        public string FnQuantity(bool includeTableName = false)
        {
            // "Quantity" maps to decimal?. In SQL a comparison with NULL is never true, so a
            // filter such as Quantity > 0 also drops the rows that have no quantity.
            string fieldName = SchemaDef.FdQuantity;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Serial_Number
        public string FnSerialNumber(bool includeTableName = false)
        {
            // "Serial_Number" also exists in the other equipment views, so qualify it when they
            // are joined.
            string fieldName = SchemaDef.FdSerialNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Amount_Billed
        public string FnAmountBilled(bool includeTableName = false)
        {
            // Same pattern for "Amount_Billed", held as decimal? on DTOBasic.
            string fieldName = SchemaDef.FdAmountBilled;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	VendorMediaImportProjectGUID
        public string FnVendorMediaImportProjectGUID(bool includeTableName = false)
        {
            // Same pattern for "VendorMediaImportProjectGUID", a nullable Guid on DTOBasic.
            string fieldName = SchemaDef.FdVendorMediaImportProjectGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	VendorMediaImportProjectFileGUID
        public string FnVendorMediaImportProjectFileGUID(bool includeTableName = false)
        {
            // Same pattern for "VendorMediaImportProjectFileGUID".
            string fieldName = SchemaDef.FdVendorMediaImportProjectFileGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	VendorMediaImportProjectGroupGUID
        public string FnVendorMediaImportProjectGroupGUID(bool includeTableName = false)
        {
            // Same pattern for "VendorMediaImportProjectGroupGUID".
            string fieldName = SchemaDef.FdVendorMediaImportProjectGroupGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	One_Time_Cost
        public string FnOneTimeCost(bool includeTableName = false)
        {
            // "One_Time_Cost" also appears in both flat list views. With true this gives
            // "EquipmentServiceItemAssignedView.One_Time_Cost".
            string fieldName = SchemaDef.FdOneTimeCost;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

    } //class 


    /// <summary>
    /// VIEW  EquipmentServiceItemAssignedView
    /// </summary>
    [Serializable]
    [TableOrView("EquipmentServiceItemAssignedView")]
    [TableName("EquipmentServiceItemAssignedView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
    	//------------------------------ Properties -----------------------------------//
        /// <summary>
        /// tblfd	GUID
        /// are you sure to print	your Comment --->Generate_Object_has_GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        public Guid GUID	{ get ; set ; }

        /// <summary>
        /// tblfd	Directory_Number
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Directory_Number")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]
        public string DirectoryNumber	{ get ; set ; }

        /// <summary>
        /// tblfd	Equipment_Or_Service_Type
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Equipment_Or_Service_Type")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_Or_Service_Type")]
        public string EquipmentOrServiceType	{ get ; set ; }

        /// <summary>
        /// tblfd	Equipment_Or_Service_Name
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Equipment_Or_Service_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_Or_Service_Name")]
        public string EquipmentOrServiceName	{ get ; set ; }

        /// <summary>
        /// tblfd	Vendor_Equipment_Name
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Vendor_Equipment_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Equipment_Name")]
        public string VendorEquipmentName	{ get ; set ; }

        /// <summary>
        /// tblfd	Install_Date
        /// are you sure to print	your Comment --->Generate_Object_DateTime
        /// </summary>
        [Unique.Lib.NPoco.Column("Install_Date")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date")]
        public DateTime InstallDate	{ get ; set ; }

        /// <summary>
        /// tblfd	Delete_Date
        /// are you sure to print	your Comment --->Generate_Object_DateTime_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("Delete_Date")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Delete_Date")]
        public DateTime?	DeleteDate { get ; set ; }

        /// <summary>
        /// tblfd	Quantity
        /// are you sure to print	your Comment --->Generate_Object_Decimal_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("Quantity")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Quantity")]
        public decimal? Quantity	{ get ; set ; }

        /// <summary>
        /// tblfd	Serial_Number
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Serial_Number")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Serial_Number")]
        public string SerialNumber	{ get ; set ; }

        /// <summary>
        /// tblfd	Amount_Billed
        /// are you sure to print	your Comment --->Generate_Object_Currency
        /// </summary>
        [Unique.Lib.NPoco.Column("Amount_Billed")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Amount_Billed")]
        public decimal? AmountBilled	{ get ; set ; }

        /// <summary>
        /// tblfd	VendorMediaImportProjectGUID
        /// are you sure to print	your Comment --->Generate_Object_Guid_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("VendorMediaImportProjectGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorMediaImportProjectGUID")]
        public Guid?	VendorMediaImportProjectGUID { get ; set ; }

        /// <summary>
        /// tblfd	VendorMediaImportProjectFileGUID
        /// are you sure to print	your Comment --->Generate_Object_Guid_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("VendorMediaImportProjectFileGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorMediaImportProjectFileGUID")]
        public Guid?	VendorMediaImportProjectFileGUID { get ; set ; }

        /// <summary>
        /// tblfd	VendorMediaImportProjectGroupGUID
        /// are you sure to print	your Comment --->Generate_Object_Guid_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("VendorMediaImportProjectGroupGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorMediaImportProjectGroupGUID")]
        public Guid?	VendorMediaImportProjectGroupGUID { get ; set ; }

        /// <summary>
        /// tblfd	One_Time_Cost
        /// are you sure to print	your Comment --->Generate_Object_Decimal_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("One_Time_Cost")]
        public decimal? OneTimeCost	{ get ; set ; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. All properties here are value types, nullable value
        /// types or strings, so setting a property on the copy leaves the original unchanged. The
        /// copy keeps the same GUID.
        /// </summary>
        public DTOBasic Copy()
        {
            // The cast always succeeds because MemberwiseClone returns an object of the instance's
            // own runtime type.
            return (DTOBasic)this.MemberwiseClone();
        }
    } // class DTOBasic


    //============================================================================
    //	CommonQuery for 
    //============================================================================
    /// <summary>
    /// Query class
    /// </summary>
    public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    } //class Query

} //namespace DTO.EquipmentServiceItemAssignedView
