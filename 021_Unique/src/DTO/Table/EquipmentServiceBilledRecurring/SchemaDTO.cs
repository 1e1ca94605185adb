/*
 * Holds one row of the EquipmentServiceBilledRecurring table as a serializable DTO that two
 * attribute-driven mappers can read and write. Compare.IsMatch decides whether two such rows hold
 * identical values, property by property. Query.GetHelper returns a fresh query helper typed to
 * this DTO and to this namespace's SchemaName. The row adds a billing period (BillFromDate to
 * BillToDate) and a BilledAssignmentAccountGUID to fields shaped like the one-time table's.
 */
using System;

namespace Unique.DTO.Table.EquipmentServiceBilledRecurring
{
    /// <summary>
    /// The table name and primary key literal appear in three class attributes and must match the
    /// database. With ExplicitColumns, as in NPoco, only properties with a Column attribute take
    /// part in mapping. Every field is a primitive, Guid, DateTime, decimal, a nullable of these,
    /// or a string, so [Serializable] covers the whole object.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView ("EquipmentServiceBilledRecurring")]
    [Unique.Lib.NPoco.TableName ("EquipmentServiceBilledRecurring")]
    [Unique.Lib.NPoco.PrimaryKey ("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {

        #region DataMembers

        
        /// <summary>
        /// No explicit constructor exists, so a new row starts with language defaults. Guid fields
        /// hold Guid.Empty, decimals hold 0, bools hold false, DateTime fields hold
        /// DateTime.MinValue, and nullables and strings hold null.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        private System.Guid _EquipmentServiceAssignedItemGUID;
        private System.Guid _BilledHistoryGUID;
        private System.Guid _GUID;
        /// <summary>
        /// Both recurring charge fields back required MONEY columns, which keep four decimal
        /// places. For example, 99.99999 is stored as 100.0000.
        /// </summary>
        private decimal _RecurringCharge;
        private decimal _MissionFundedRecurringCharge;
        /// <summary>
        /// The two billing dates are non-nullable and back SMALLDATETIME columns. Nothing here
        /// checks that BillFromDate is not after BillToDate.
        /// </summary>
        private System.DateTime _BillFromDate;
        private System.DateTime _BillToDate;
        private bool _IsAutomaticAdjustment;
        /// <summary>
        /// This column is optional and is not found among the one-time table's columns. It is
        /// nullable, so a row may have no billed assignment account.
        /// </summary>
        private System.Nullable<System.Guid> _BilledAssignmentAccountGUID;
        private string _PartName;
        private string _EquipmentorServiceName;
        private string _EquipmentorServiceDescription;
        private string _VendorName;
        private string _EquipmentorServiceType;
        private System.Nullable<bool> _IsServiceType;
        private System.Nullable<System.DateTime> _InstallDate;
        private string _SiteName;
        private string _SiteCode;
        private System.Nullable<System.Guid> _SiteGUID;
        private string _SerialNumber;
        private System.Nullable<decimal> _Quantity;
        private string _OrderorTroubleNumber;
        private string _AlternateOrderNumber;
        private string _BuildingName;
        private string _OrganizationName;
        private string _OrganizationPath;
        private string _OrganizationAbbreviation;
        private string _ItemNumberorName;
        private Nullable<byte> _ItemType;
        private System.Nullable<bool> _IsChargeReimbursable;
        private string _TypeofServiceID;
        private System.Nullable<System.Guid> _TypeOfServiceGUID;
        private System.Nullable<decimal> _UnitCost;
        private string _Location;
        #endregion

        #region Constructors

        #endregion
        /// <summary>
        /// Reqd Field: TRUE
        /// <para></para>
        /// DB Type: UNIQUEIDENTIFIER
        /// </summary>	
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID
        {
            // GUID is the key for both mappers. The Reflection PrimaryKey attribute marks it here,
            // and the class-level NPoco PrimaryKey("GUID") names the same column.
            get
            {
                return _GUID;
            }
            set
            {
            _GUID = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: UNIQUEIDENTIFIER
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get
            {
                return _OrganizationGUID;
            }
            set
            {
            _OrganizationGUID = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: TRUE
        /// <para></para>
		/// DB Type: UNIQUEIDENTIFIER
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceAssignedItemGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceAssignedItemGUID")]
        public System.Guid EquipmentServiceAssignedItemGUID
        {
            get
            {
                return _EquipmentServiceAssignedItemGUID;
            }
            set
            {
            _EquipmentServiceAssignedItemGUID = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: TRUE
        /// <para></para>
		/// DB Type: UNIQUEIDENTIFIER
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get
            {
                return _BilledHistoryGUID;
            }
            set
            {
            _BilledHistoryGUID = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: TRUE
        /// <para></para>
		/// DB Type: MONEY
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Recurring_Charge")]
        public decimal RecurringCharge
        {
            // Required charge for the billing period; as a non-nullable decimal it reads 0 until
            // set.
            get
            {
                return _RecurringCharge;
            }
            set
            {
            _RecurringCharge = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: TRUE
        /// <para></para>
		/// DB Type: MONEY
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Mission_Funded_Recurring_Charge")]
        public decimal MissionFundedRecurringCharge
        {
            get
            {
                return _MissionFundedRecurringCharge;
            }
            set
            {
            _MissionFundedRecurringCharge = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: TRUE
        /// <para></para>
		/// DB Type: SMALLDATETIME
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
        [Unique.Lib.NPoco.Column("Bill_From_Date")]
        public System.DateTime BillFromDate
        {
            // SMALLDATETIME keeps values only to the minute and over a much narrower range than
            // DateTime. Seconds are rounded by the database, and an unset value of
            // DateTime.MinValue lies below that range, so both billing dates should be set before
            // saving.
            get
            {
                return _BillFromDate;
            }
            set
            {
            _BillFromDate = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: TRUE
        /// <para></para>
		/// DB Type: SMALLDATETIME
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
        [Unique.Lib.NPoco.Column("Bill_To_Date")]
        public System.DateTime BillToDate
        {
            // Same column type as BillFromDate. A value written with seconds, such as 10:15:45, is
            // read back rounded to the nearest minute, in this case 10:16.
            get
            {
                return _BillToDate;
            }
            set
            {
            _BillToDate = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: TRUE
        /// <para></para>
		/// DB Type: BIT
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Is_Automatic_Adjustment")]
        [Unique.Lib.NPoco.Column("Is_Automatic_Adjustment")]
        public bool IsAutomaticAdjustment
        {
            get
            {
                return _IsAutomaticAdjustment;
            }
            set
            {
            _IsAutomaticAdjustment = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: UNIQUEIDENTIFIER
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentAccountGUID")]
        [Unique.Lib.NPoco.Column("BilledAssignmentAccountGUID")]
        public System.Nullable<System.Guid> BilledAssignmentAccountGUID
        {
            // Null here maps to a NULL BilledAssignmentAccountGUID column, not to Guid.Empty.
            get
            {
                return _BilledAssignmentAccountGUID;
            }
            set
            {
            _BilledAssignmentAccountGUID = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: VARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Name")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName
        {
            get
            {
                return _EquipmentorServiceName;
            }
            set
            {
            _EquipmentorServiceName = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Description")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Description")]
        public string EquipmentorServiceDescription
        {
            get
            {
                return _EquipmentorServiceDescription;
            }
            set
            {
            _EquipmentorServiceDescription = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: VARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Part_Name")]
        [Unique.Lib.NPoco.Column("Part_Name")]
        public string PartName
        {
            get
            {
                return _PartName;
            }
            set
            {
            _PartName = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: VARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Type")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Type")]
        public string EquipmentorServiceType
        {
            get
            {
                return _EquipmentorServiceType;
            }
            set
            {
            _EquipmentorServiceType = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: BIT
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Is_Service_Type")]
        [Unique.Lib.NPoco.Column("Is_Service_Type")]
        public System.Nullable<bool> IsServiceType
        {
            // Optional BIT with three states: true, false, or null.
            get
            {
                return _IsServiceType;
            }
            set
            {
            _IsServiceType = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: DATETIME
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        [Unique.Lib.NPoco.Column("Install_Date")]
        public System.Nullable<System.DateTime> InstallDate
        {
            // Unlike the billing dates, InstallDate uses DATETIME and is nullable, so it can be
            // absent and keeps time to about three milliseconds.
            get
            {
                return _InstallDate;
            }
            set
            {
            _InstallDate = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Site_Name")]
        [Unique.Lib.NPoco.Column("Site_Name")]
        public string SiteName
        {
            get
            {
                return _SiteName;
            }
            set
            {
            _SiteName = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Site_Code")]
        [Unique.Lib.NPoco.Column("Site_Code")]
        public string SiteCode
        {
            get
            {
                return _SiteCode;
            }
            set
            {
            _SiteCode = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: UNIQUEIDENTIFIER
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Nullable<System.Guid> SiteGUID
        {
            get
            {
                return _SiteGUID;
            }
            set
            {
            _SiteGUID = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: VARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Serial_Number")]
        [Unique.Lib.NPoco.Column("Serial_Number")]
        public string SerialNumber
        {
            get
            {
                return _SerialNumber;
            }
            set
            {
            _SerialNumber = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: DECIMAL
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Quantity")]
        [Unique.Lib.NPoco.Column("Quantity")]
        public System.Nullable<decimal> Quantity
        {
            // Optional DECIMAL whose scale is fixed by the column, so excess fractional digits may
            // be rounded when stored.
            get
            {
                return _Quantity;
            }
            set
            {
            _Quantity = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Order_or_Trouble_Number")]
        [Unique.Lib.NPoco.Column("Order_or_Trouble_Number")]
        public string OrderorTroubleNumber
        {
            get
            {
                return _OrderorTroubleNumber;
            }
            set
            {
            _OrderorTroubleNumber = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Alternate_Order_Number")]
        [Unique.Lib.NPoco.Column("Alternate_Order_Number")]
        public string AlternateOrderNumber
        {
            get
            {
                return _AlternateOrderNumber;
            }
            set
            {
            _AlternateOrderNumber = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName
        {
            get
            {
                return _BuildingName;
            }
            set
            {
            _BuildingName = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName
        {
            get
            {
                return _OrganizationName;
            }
            set
            {
            _OrganizationName = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Unique.Lib.NPoco.Column("Organization_Path")]
        public string OrganizationPath
        {
            get
            {
                return _OrganizationPath;
            }
            set
            {
            _OrganizationPath = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: VARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Organization_Abbreviation")]
        [Unique.Lib.NPoco.Column("Organization_Abbreviation")]
        public string OrganizationAbbreviation
        {
            get
            {
                return _OrganizationAbbreviation;
            }
            set
            {
            _OrganizationAbbreviation = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        public string ItemNumberorName
        {
            get
            {
                return _ItemNumberorName;
            }
            set
            {
            _ItemNumberorName = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: TINYINT
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Item_Type")]
        [Unique.Lib.NPoco.Column("Item_Type")]
        public Nullable<byte> ItemType
        {
            // Nullable<byte> matches TINYINT, so values range from 0 to 255. An int variable cast
            // into it in unchecked code keeps only its low byte, so 256 becomes 0.
            get
            {
                return _ItemType;
            }
            set
            {
            _ItemType = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: BIT
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Is_Charge_Reimbursable")]
        [Unique.Lib.NPoco.Column("Is_Charge_Reimbursable")]
        public System.Nullable<bool> IsChargeReimbursable
        {
            get
            {
                return _IsChargeReimbursable;
            }
            set
            {
            _IsChargeReimbursable = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: VARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Type_of_Service_ID")]
        [Unique.Lib.NPoco.Column("Type_of_Service_ID")]
        public string TypeofServiceID
        {
            get
            {
                return _TypeofServiceID;
            }
            set
            {
            _TypeofServiceID = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: UNIQUEIDENTIFIER
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Nullable<System.Guid> TypeOfServiceGUID
        {
            get
            {
                return _TypeOfServiceGUID;
            }
            set
            {
            _TypeOfServiceGUID = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: VARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Name")]
        public string VendorName
        {
            get
            {
                return _VendorName;
            }
            set
            {
            _VendorName = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: NVARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Location")]
        [Unique.Lib.NPoco.Column("Location")]
        public string Location
        {
            get
            {
                return _Location;
            }
            set
            {
            _Location = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: FALSE
        /// <para></para>
		/// DB Type: MONEY
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Unit_Cost")]
        [Unique.Lib.NPoco.Column("Unit_Cost")]
        public System.Nullable<decimal> UnitCost
        {
            // Optional MONEY column, nullable unlike RecurringCharge, so null and 0 are distinct.
            get
            {
                return _UnitCost;
            }
            set
            {
            _UnitCost = value;
            }
                    
        }
        /// <summary>
        /// Utility function. Create a shallow copy of this DTO.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone duplicates every field into a new object. Because all fields are
            // value types or immutable strings, changing a property on the copy leaves the
            // original untouched. The cast is needed because MemberwiseClone returns object.
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// Utility functions to compare two DTO instances.
    /// </summary>
    public class Compare
    {

    /// <summary>
    /// Returns true only when all 35 properties are equal, checking in the order written and
    /// returning false at the first difference. Both arguments must be non-null, since reading GUID
    /// from a null argument throws NullReferenceException. Passing the same instance twice returns
    /// true. A property added to DTOBasic is not compared until a check is added here.
    /// </summary>
    public static bool IsMatch(Unique.DTO.Table.EquipmentServiceBilledRecurring.DTOBasic first, Unique.DTO.Table.EquipmentServiceBilledRecurring.DTOBasic second)
    {

		// The key is checked first, so two rows with different GUIDs are rejected before any other
		// property is read.
		if (first.GUID != second.GUID)
			return false;
		// For Guid? the lifted != operator treats two nulls as equal and null against any value as
		// different. So null vs null passes, while null vs Guid.Empty fails.
		if (first.OrganizationGUID != second.OrganizationGUID)
			return false;
		if (first.EquipmentServiceAssignedItemGUID != second.EquipmentServiceAssignedItemGUID)
			return false;
		if (first.BilledHistoryGUID != second.BilledHistoryGUID)
			return false;
		// Decimal != compares numeric value, not scale, so 5.0m and 5.00m count as equal here.
		if (first.RecurringCharge != second.RecurringCharge)
			return false;
		if (first.MissionFundedRecurringCharge != second.MissionFundedRecurringCharge)
			return false;
		// DateTime != compares ticks only and ignores Kind. A Utc and a Local value with the same
		// ticks therefore match, while values a millisecond apart do not.
		if (first.BillFromDate != second.BillFromDate)
			return false;
		if (first.BillToDate != second.BillToDate)
			return false;
		if (first.IsAutomaticAdjustment != second.IsAutomaticAdjustment)
			return false;
		if (first.BilledAssignmentAccountGUID != second.BilledAssignmentAccountGUID)
			return false;
		// String != is an ordinal, case-sensitive comparison. "Pump" and "pump" differ, and so do
		// null and "", even though both look empty.
		if (first.EquipmentorServiceName != second.EquipmentorServiceName)
			return false;
		if (first.EquipmentorServiceDescription != second.EquipmentorServiceDescription)
			return false;
		if (first.PartName != second.PartName)
			return false;
		if (first.EquipmentorServiceType != second.EquipmentorServiceType)
			return false;
		// Nullable bool compares in three states: null matches only null, and false does not match
		// null.
		if (first.IsServiceType != second.IsServiceType)
			return false;
		if (first.InstallDate != second.InstallDate)
			return false;
		if (first.SiteName != second.SiteName)
			return false;
		if (first.SiteCode != second.SiteCode)
			return false;
		if (first.SiteGUID != second.SiteGUID)
			return false;
		if (first.SerialNumber != second.SerialNumber)
			return false;
		// Nullable decimal combines both rules above: null matches only null, and 2.0m matches
		// 2.00m.
		if (first.Quantity != second.Quantity)
			return false;
		if (first.OrderorTroubleNumber != second.OrderorTroubleNumber)
			return false;
		if (first.AlternateOrderNumber != second.AlternateOrderNumber)
			return false;
		if (first.BuildingName != second.BuildingName)
			return false;
		if (first.OrganizationName != second.OrganizationName)
			return false;
		if (first.OrganizationPath != second.OrganizationPath)
			return false;
		if (first.OrganizationAbbreviation != second.OrganizationAbbreviation)
			return false;
		if (first.ItemNumberorName != second.ItemNumberorName)
			return false;
		// Nullable byte values are compared numerically; null matches only null.
		if (first.ItemType != second.ItemType)
			return false;
		if (first.TypeOfServiceGUID != second.TypeOfServiceGUID)
			return false;
		if (first.IsChargeReimbursable != second.IsChargeReimbursable)
			return false;
		if (first.TypeofServiceID != second.TypeofServiceID)
			return false;
		if (first.VendorName != second.VendorName)
			return false;
		if (first.Location != second.Location)
			return false;
		// Last check; UnitCost null against 0 counts as a difference.
		if (first.UnitCost != second.UnitCost)
			return false;
		// Reached only when none of the 35 checks above found a difference.
		return true;

    } }

    /// <summary>
    /// Functions to set up query helpers.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<Unique.DTO.Table.EquipmentServiceBilledRecurring.DTOBasic>
    {
        /// <summary>
        /// INSTANCE Method. Get an instance of a QueryHelper object for the full DTO (DTOBasic).
        /// <para></para>
        /// This "full-size" DTO can be used as a source for setting up parameters for the other
        /// DTOs in the schema, and for setting up parameters for queries on the other
        /// DTO types in this schema. 
        /// </summary>
        /// <returns></returns>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.EquipmentServiceBilledRecurring.SchemaName > GetHelper()
        {
            // Creates a new InstanceTableQuery on each call, typed to this namespace's DTOBasic
            // and SchemaName. Callers therefore never share a helper instance through this method.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.EquipmentServiceBilledRecurring.SchemaName >();
        }

    }
}
