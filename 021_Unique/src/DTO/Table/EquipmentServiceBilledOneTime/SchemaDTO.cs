/*
 * Describes the EquipmentServiceBilledOneTime table in three ways that must agree. SchemaDef holds
 * the table name and each database column name as constants. SchemaName returns those same names,
 * optionally qualified with the table name. DTOBasic carries one row, with every property tagged
 * with the same column names for two attribute-driven mappers. Code that builds SQL text can take
 * names from SchemaName while row data travels in DTOBasic. Renaming a column therefore means
 * changing the constant, both Column attributes and the DB Type note together.
 */
using System;

namespace Unique.DTO.Table.EquipmentServiceBilledOneTime
{
    /// <summary>
    /// Holds the table name and all column names as compile-time constants. Each value is the
    /// database spelling, usually with underscores, which differs from the C# property name. Each
    /// value must equal the string in the matching pair of Column attributes on DTOBasic.
    /// </summary>
    public class SchemaDef
	{
        /// <summary>
        /// This name is returned by SchemaName.TableOrViewName and is also used as the prefix for
        /// every qualified column name. The class attributes on DTOBasic repeat it as a literal, so
        /// a rename has to change all of these places.
        /// </summary>
        public const string TableOrViewName = "EquipmentServiceBilledOneTime";
		
        #region Field Name Constants

        /// <summary>
        /// Because these are const, C# copies their values into any assembly compiled against them.
        /// A changed column name only reaches another project once that project is rebuilt.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdEquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        /// <summary>
        /// From here most constants drop the underscores of the stored name in their own
        /// identifier. For example, FdOneTimeCharge holds One_Time_Charge and
        /// FdEquipmentorServiceName holds Equipment_or_Service_Name.
        /// </summary>
        public const string FdOneTimeCharge = "One_Time_Charge";
        public const string FdMissionFundedOneTimeCharge = "Mission_Funded_One_Time_Charge";
        public const string FdIsAutomaticAdjustment = "Is_Automatic_Adjustment";
        public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";
        public const string FdEquipmentorServiceDescription = "Equipment_or_Service_Description";
        public const string FdPartName = "Part_Name";
        public const string FdEquipmentorServiceType = "Equipment_or_Service_Type";
        public const string FdIsServiceType = "Is_Service_Type";
        public const string FdInstallDate = "Install_Date";
        public const string FdSiteName = "Site_Name";
        public const string FdSiteCode = "Site_Code";
        /// <summary>
        /// Every column ending in GUID is stored without underscores (GUID, OrganizationGUID,
        /// EquipmentServiceAssignedItemGUID, BilledHistoryGUID, SiteGUID, TypeOfServiceGUID),
        /// unlike the descriptive columns around them.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSerialNumber = "Serial_Number";
        public const string FdQuantity = "Quantity";
        public const string FdOrderorTroubleNumber = "Order_or_Trouble_Number";
        public const string FdAlternateOrderNumber = "Alternate_Order_Number";
        public const string FdBuildingName = "Building_Name";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdOrganizationAbbreviation = "Organization_Abbreviation";
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdItemType = "Item_Type";
        /// <summary>
        /// TypeOfServiceGUID and Type_of_Service_ID, two lines below, are different columns. Their
        /// constant names also differ in case, FdTypeOfServiceGUID against FdTypeofServiceID. C#
        /// identifiers are case-sensitive, so the exact spelling must be used.
        /// </summary>
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
        public const string FdIsChargeReimbursable = "Is_Charge_Reimbursable";
        public const string FdTypeofServiceID = "Type_of_Service_ID";
        public const string FdVendorName = "Vendor_Name";
        public const string FdLocation = "Location";
        public const string FdUnitCost = "Unit_Cost";

        #endregion
    }
    /// <summary>
    /// Exposes the SchemaDef names through instance methods. It keeps no fields, so every instance
    /// returns identical strings and instances can be created freely.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name, with no schema prefix and no brackets or quotes.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        #region Field Names

        /// <summary>
        /// Each Fn method below follows this pattern: start from the SchemaDef constant and, only
        /// when includeTableName is true, prepend the table name and a dot. FnGUID() returns
        /// "GUID". FnGUID(true) returns "EquipmentServiceBilledOneTime.GUID".
        /// </summary>
        public string FnGUID
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdGUID;
            // The default is false, so a call with no argument gives the unqualified name. The
            // qualified form is what tells this table's GUID apart from a GUID column of another
            // table in a join.
            if (includeTableName)
            {
                // Plain string concatenation: nothing is escaped or bracketed, so the name is
                // passed into SQL text exactly as SchemaDef spells it.
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnOrganizationGUID
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnEquipmentServiceAssignedItemGUID
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdEquipmentServiceAssignedItemGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnBilledHistoryGUID
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdBilledHistoryGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        /// <summary>
        /// The output uses the stored spelling, not the property name. FnOneTimeCharge(true)
        /// returns "EquipmentServiceBilledOneTime.One_Time_Charge"; the text OneTimeCharge never
        /// appears.
        /// </summary>
        public string FnOneTimeCharge
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdOneTimeCharge;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnMissionFundedOneTimeCharge
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdMissionFundedOneTimeCharge;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnIsAutomaticAdjustment
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdIsAutomaticAdjustment;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnEquipmentorServiceName
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdEquipmentorServiceName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnEquipmentorServiceDescription
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdEquipmentorServiceDescription;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnPartName
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdPartName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnEquipmentorServiceType
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdEquipmentorServiceType;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnIsServiceType
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdIsServiceType;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnInstallDate
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdInstallDate;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnSiteName
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdSiteName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnSiteCode
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdSiteCode;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnSiteGUID
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnSerialNumber
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdSerialNumber;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        /// <summary>
        /// Quantity is one of the few columns whose stored name equals its property name, so
        /// FnQuantity() returns "Quantity" and FnQuantity(true) returns
        /// "EquipmentServiceBilledOneTime.Quantity".
        /// </summary>
        public string FnQuantity
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdQuantity;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnOrderorTroubleNumber
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdOrderorTroubleNumber;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnAlternateOrderNumber
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdAlternateOrderNumber;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnBuildingName
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdBuildingName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnOrganizationName
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdOrganizationName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnOrganizationPath
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdOrganizationPath;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnOrganizationAbbreviation
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdOrganizationAbbreviation;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnItemNumberorName
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdItemNumberorName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnItemType
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdItemType;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnTypeOfServiceGUID
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdTypeOfServiceGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnIsChargeReimbursable
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdIsChargeReimbursable;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        /// <summary>
        /// Returns Type_of_Service_ID, not TypeOfServiceGUID. FnTypeofServiceID and
        /// FnTypeOfServiceGUID differ only in letters and case, so check which one a query needs.
        /// </summary>
        public string FnTypeofServiceID
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdTypeofServiceID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnVendorName
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdVendorName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        public string FnLocation
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdLocation;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }
        /// <summary>
        /// Last of the Fn methods. A new column needs four matching pieces: a SchemaDef constant, a
        /// method of this same shape, a DTOBasic property, and both Column attributes with the
        /// stored name.
        /// </summary>
        public string FnUnitCost
        (bool includeTableName = false)
        {
            string result = SchemaDef.FdUnitCost;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return result;
        }

        #endregion
    }


    /// <summary>
    /// Holds one row of EquipmentServiceBilledOneTime. The class attributes give the table name and
    /// the GUID primary key to two mappers, one under Unique.Utilities.DTO.Reflection and one under
    /// Unique.Lib.NPoco. With ExplicitColumns, as in NPoco, only properties that carry a Column
    /// attribute are read or written. Every field is a primitive, Guid, DateTime, decimal, a
    /// nullable of these, or a string, so [Serializable] covers the whole object.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView ("EquipmentServiceBilledOneTime")]
    [Unique.Lib.NPoco.TableName ("EquipmentServiceBilledOneTime")]
    [Unique.Lib.NPoco.PrimaryKey ("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {

        #region DataMembers

        
        /// <summary>
        /// There is no explicit constructor, so a new DTOBasic starts with language defaults. Guid
        /// fields hold Guid.Empty, decimals hold 0, bools hold false, and nullable fields and
        /// strings hold null. An unset required Guid therefore carries Guid.Empty, which is a
        /// value, not null.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        /// <summary>
        /// Required columns use non-nullable types and optional columns use nullable ones. This
        /// field backs a required column; OrganizationGUID, declared just above, is nullable to
        /// match its optional column.
        /// </summary>
        private System.Guid _EquipmentServiceAssignedItemGUID;
        private System.Guid _BilledHistoryGUID;
        private System.Guid _GUID;
        /// <summary>
        /// Both charge fields back MONEY columns, which keep four decimal places. A C# decimal such
        /// as 12.345678 is therefore rounded to 12.3457 by the database when stored.
        /// </summary>
        private decimal _OneTimeCharge;
        private decimal _MissionFundedOneTimeCharge;
        private bool _IsAutomaticAdjustment;
        private string _PartName;
        private string _EquipmentorServiceName;
        private string _EquipmentorServiceDescription;
        private string _VendorName;
        private string _EquipmentorServiceType;
        /// <summary>
        /// System.Nullable&lt;bool&gt; and the bool? shorthand are the same type. The mix of
        /// spellings in this list has no effect on mapping.
        /// </summary>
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
        /// <summary>
        /// Nullable&lt;byte&gt; matches the TINYINT column, so values range from 0 to 255. Casting
        /// a larger int variable into it in unchecked code keeps only the low byte: 256 becomes 0,
        /// and 300 becomes 44.
        /// </summary>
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
            // and the NPoco PrimaryKey("GUID") on the class names the same column, so the two must
            // stay in step.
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
            // Declared as Guid?, so null maps to a NULL OrganizationGUID column rather than to
            // Guid.Empty.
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
            // Required, and non-nullable in C#: a row that was never assigned this value still
            // holds Guid.Empty.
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
            // Like EquipmentServiceAssignedItemGUID, this is a required Guid column. The default
            // value Guid.Empty cannot be told apart from an explicit Guid.Empty.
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
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Charge")]
        [Unique.Lib.NPoco.Column("One_Time_Charge")]
        public decimal OneTimeCharge
        {
            // Required MONEY column held as a non-nullable decimal. It can never be null, so an
            // unset charge reads as 0.
            get
            {
                return _OneTimeCharge;
            }
            set
            {
            _OneTimeCharge = value;
            }
                    
        }
		/// <summary>
		/// Reqd Field: TRUE
        /// <para></para>
		/// DB Type: MONEY
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_One_Time_Charge")]
        [Unique.Lib.NPoco.Column("Mission_Funded_One_Time_Charge")]
        public decimal MissionFundedOneTimeCharge
        {
            // Stored alongside OneTimeCharge as its own required column. Nothing in this class
            // derives one charge from the other or checks them against each other.
            get
            {
                return _MissionFundedOneTimeCharge;
            }
            set
            {
            _MissionFundedOneTimeCharge = value;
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
            // Required BIT held as a plain bool, so an unset value reads false rather than null.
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
		/// DB Type: VARCHAR
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Name")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName
        {
            // The string columns differ between VARCHAR and NVARCHAR. VARCHAR ones like this keep
            // only characters of the database code page, while NVARCHAR ones such as the
            // description below store Unicode.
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
            // Optional BIT, so three states are possible: true, false, or null for no value.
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
            // DATETIME in the database is coarser than System.DateTime, with rounding to steps of
            // about three milliseconds. A value read back may therefore differ slightly from the
            // one written.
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
            // Site data is held in three independent properties: SiteName, SiteCode and SiteGUID.
            // The class does not check that they refer to the same site; each is stored as given.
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
            // Optional DECIMAL column; the column's scale, set by the database, decides how many
            // fractional digits survive storage.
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
            // NVARCHAR, so order or trouble numbers with non-ASCII characters are kept as entered.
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
		/// DB Type: UNIQUEIDENTIFIER
		/// </summary>	
        [Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
        [Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
        public System.Nullable<System.Guid> TypeOfServiceGUID
        {
            // Optional Guid link held beside the string TypeofServiceID. The two are separate
            // columns and are not kept consistent by this class.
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
            // Stored name and property name are both Location, so no underscore conversion applies
            // to this column.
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
            // Optional MONEY column; unlike OneTimeCharge it is nullable, so null and 0 are
            // distinct states.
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
            // MemberwiseClone copies each field's value into a new object. All fields are value
            // types or strings, and strings cannot be changed in place, so assigning a property on
            // the copy never alters the original. The cast is needed because MemberwiseClone
            // returns object.
            return (DTOBasic)this.MemberwiseClone();
        }

    }

}
