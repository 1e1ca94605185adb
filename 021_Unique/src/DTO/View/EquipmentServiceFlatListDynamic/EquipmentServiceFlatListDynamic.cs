namespace Unique.DTO.View.EquipmentServiceFlatListDynamic {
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
    /// Schema Definition of the table : EquipmentServiceFlatListDynamic
    /// </summary>
    public class SchemaDef
    {


        //tbl	EquipmentServiceFlatListDynamic
        public const string TableOrViewName = "EquipmentServiceFlatListDynamic";


        //-----------------------
        //tblfd	GUID
        public const string FdGUID = "GUID";

        //tblfd	Billable_Cost_Type_Name
        public const string FdBillableCostTypeName = "Billable_Cost_Type_Name";

        //tblfd	Equipment_Name
        public const string FdEquipmentName = "Equipment_Name";

        //tblfd	One_Time_Cost
        public const string FdOneTimeCost = "One_Time_Cost";

        //tblfd	Recurring_Cost
        public const string FdRecurringCost = "Recurring_Cost";

        //tblfd	Part_Number
        public const string FdPartNumber = "Part_Number";

        //tblfd	Part_Name
        public const string FdPartName = "Part_Name";

        //tblfd	Serial_Number
        public const string FdSerialNumber = "Serial_Number";

        //tblfd	Site
        public const string FdSite = "Site";

        //tblfd	SiteGUID
        public const string FdSiteGUID = "SiteGUID";

        //tblfd	Warehouse
        public const string FdWarehouse = "Warehouse";

        //tblfd	Is_Service_Type
        public const string FdIsServiceType = "Is_Service_Type";

        //tblfd	Item_Status
        public const string FdItemStatus = "Item_Status";

        //tblfd	Vendor_Import_Charge_Billing_Policy
        public const string FdVendorImportChargeBillingPolicy = "Vendor_Import_Charge_Billing_Policy";

        //tblfd	System_Charge_Billing_Policy
        public const string FdSystemChargeBillingPolicy = "System_Charge_Billing_Policy";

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
        /// TableName and TableOrView attributes on DTOBasic, or names built here will point at
        /// another view than the one NPoco reads rows from.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        //-----------------------
        //tblfd	GUID
        public string FnGUID(bool includeTableName = false)
        {
            // Every column name in this view also exists in EquipmentServiceFlatList. Only the
            // view prefix added when includeTableName is true tells the two apart in a query that
            // uses both.
            string fieldName = SchemaDef.FdGUID;
            // The default false returns the bare name, "GUID". That is ambiguous as soon as
            // another view in this set is joined, so pass true then.
            if (includeTableName)
            {
                // This is plain concatenation with no brackets or quoting, and it gives
                // "EquipmentServiceFlatListDynamic.GUID". It qualifies by the view name, not by
                // any alias a query may give the view.
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Billable_Cost_Type_Name
        public string FnBillableCostTypeName(bool includeTableName = false)
        {
            // The Fd strings and the Column attributes on DTOBasic name the same columns. Nothing
            // links them at compile time, so a rename must touch both.
            string fieldName = SchemaDef.FdBillableCostTypeName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Equipment_Name
        public string FnEquipmentName(bool includeTableName = false)
        {
            // Gives "Equipment_Name", or "EquipmentServiceFlatListDynamic.Equipment_Name" with
            // true.
            string fieldName = SchemaDef.FdEquipmentName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	One_Time_Cost
        public string FnOneTimeCost(bool includeTableName = false)
        {
            // "One_Time_Cost" maps to decimal?. In SQL a comparison with NULL is never true, so a
            // cost filter also drops the rows that have no cost.
            string fieldName = SchemaDef.FdOneTimeCost;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Recurring_Cost
        public string FnRecurringCost(bool includeTableName = false)
        {
            // Same pattern for "Recurring_Cost", also decimal? on DTOBasic.
            string fieldName = SchemaDef.FdRecurringCost;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Part_Number
        public string FnPartNumber(bool includeTableName = false)
        {
            // Same pattern for "Part_Number".
            string fieldName = SchemaDef.FdPartNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Part_Name
        public string FnPartName(bool includeTableName = false)
        {
            // Same pattern for "Part_Name".
            string fieldName = SchemaDef.FdPartName;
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

        //tblfd	Site
        public string FnSite(bool includeTableName = false)
        {
            // "Site" is a text column, while "SiteGUID" below is the nullable key. Use SiteGUID
            // when matching sites across views.
            string fieldName = SchemaDef.FdSite;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	SiteGUID
        public string FnSiteGUID(bool includeTableName = false)
        {
            // Same pattern for "SiteGUID", which maps to a nullable Guid, so rows may have no
            // site.
            string fieldName = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Warehouse
        public string FnWarehouse(bool includeTableName = false)
        {
            // Same pattern for "Warehouse", a text column here rather than a key.
            string fieldName = SchemaDef.FdWarehouse;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Is_Service_Type
        public string FnIsServiceType(bool includeTableName = false)
        {
            // "Is_Service_Type" maps to a non-nullable bool on DTOBasic.
            string fieldName = SchemaDef.FdIsServiceType;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Item_Status
        public string FnItemStatus(bool includeTableName = false)
        {
            // "Item_Status" maps to a non-nullable byte, so its values run from 0 to 255.
            string fieldName = SchemaDef.FdItemStatus;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	Vendor_Import_Charge_Billing_Policy
        public string FnVendorImportChargeBillingPolicy(bool includeTableName = false)
        {
            // "Vendor_Import_Charge_Billing_Policy" maps to byte?, so a row may carry no policy
            // value here.
            string fieldName = SchemaDef.FdVendorImportChargeBillingPolicy;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        //tblfd	System_Charge_Billing_Policy
        public string FnSystemChargeBillingPolicy(bool includeTableName = false)
        {
            // Same pattern for "System_Charge_Billing_Policy", also byte? on DTOBasic.
            string fieldName = SchemaDef.FdSystemChargeBillingPolicy;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

    } //class 


    /// <summary>
    /// VIEW  EquipmentServiceFlatListDynamic
    /// </summary>
    [Serializable]
    [TableOrView("EquipmentServiceFlatListDynamic")]
    [TableName("EquipmentServiceFlatListDynamic")]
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
        /// tblfd	Billable_Cost_Type_Name
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Billable_Cost_Type_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billable_Cost_Type_Name")]
        public string BillableCostTypeName	{ get ; set ; }

        /// <summary>
        /// tblfd	Equipment_Name
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Equipment_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_Name")]
        public string EquipmentName	{ get ; set ; }

        /// <summary>
        /// tblfd	One_Time_Cost
        /// are you sure to print	your Comment --->Generate_Object_Decimal_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("One_Time_Cost")]
        public decimal? OneTimeCost	{ get ; set ; }

        /// <summary>
        /// tblfd	Recurring_Cost
        /// are you sure to print	your Comment --->Generate_Object_Decimal_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("Recurring_Cost")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recurring_Cost")]
        public decimal? RecurringCost	{ get ; set ; }

        /// <summary>
        /// tblfd	Part_Number
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Part_Number")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Part_Number")]
        public string PartNumber	{ get ; set ; }

        /// <summary>
        /// tblfd	Part_Name
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Part_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Part_Name")]
        public string PartName	{ get ; set ; }

        /// <summary>
        /// tblfd	Serial_Number
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Serial_Number")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Serial_Number")]
        public string SerialNumber	{ get ; set ; }

        /// <summary>
        /// tblfd	Site
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Site")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
        public string Site	{ get ; set ; }

        /// <summary>
        /// tblfd	SiteGUID
        /// are you sure to print	your Comment --->Generate_Object_Guid_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        public Guid?	SiteGUID { get ; set ; }

        /// <summary>
        /// tblfd	Warehouse
        /// are you sure to print	your Comment ---> Generate_BasicDTO_Prop
        /// </summary>
        [Unique.Lib.NPoco.Column("Warehouse")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Warehouse")]
        public string Warehouse	{ get ; set ; }

        /// <summary>
        /// tblfd	Is_Service_Type
        /// are you sure to print	your Comment --->Generate_Object_Boolean
        /// </summary>
        [Unique.Lib.NPoco.Column("Is_Service_Type")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Service_Type")]
        public bool IsServiceType	{ get ; set ; }

        /// <summary>
        /// tblfd	Item_Status
        /// are you sure to print	your Comment --->Generate_Object_TinyInt
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Status")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Status")]
        public byte ItemStatus	{ get ; set ; }

        /// <summary>
        /// tblfd	Vendor_Import_Charge_Billing_Policy
        /// are you sure to print	your Comment --->Generate_Object_TinyInt_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("Vendor_Import_Charge_Billing_Policy")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Import_Charge_Billing_Policy")]
        public byte?	VendorImportChargeBillingPolicy { get ; set ; }

        /// <summary>
        /// tblfd	System_Charge_Billing_Policy
        /// are you sure to print	your Comment --->Generate_Object_TinyInt_Nullable
        /// </summary>
        [Unique.Lib.NPoco.Column("System_Charge_Billing_Policy")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("System_Charge_Billing_Policy")]
        public byte?	SystemChargeBillingPolicy { get ; set ; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. All properties are value types, nullable value types
        /// or strings, so setting a property on the copy leaves the original unchanged. The copy
        /// keeps the same GUID and SiteGUID.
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

} //namespace DTO.EquipmentServiceFlatListDynamic
