/*
 * Maps the CallRecordArchive table for the data layer. SchemaDef holds the table and column names
 * as constants, and SchemaName returns them as bare or table-qualified strings. DTOBasic is one
 * row, with one property per column. Compare tests two rows field by field, and Query exposes a
 * query helper typed on the row class and the name class. DTOBasic's attributes read their names
 * from SchemaDef, which ties each property to its column for both the TableOrView/Column
 * attributes and the NPoco attributes, with GUID as the primary key. Each column appears as a
 * SchemaDef constant, a SchemaName method, a DTOBasic property and a Compare check, so a column
 * change touches all four.
 */
using System;
using System.Linq.Expressions;

using NPoco = Unique.Lib.NPoco;

using Unique.Utilities.DTO.Reflection;

using Unique.DTO.Table.CallRecordArchive;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CallRecordArchive
{
    /// <summary>
    /// Holds the same column names as CallRecord's SchemaDef, in the same order, under this table's
    /// name. These must stay const because DTOBasic passes them as attribute arguments, and C#
    /// accepts only compile-time constants there.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// DTOBasic's TableOrView and NPoco.TableName attributes read this value, so changing it
        /// changes the table the row class maps to. SchemaName.TableOrViewName() repeats the text
        /// separately.
        /// </summary>
        public const string TableOrViewName = "CallRecordArchive";
        /// <summary>
        /// This is the primary key column. DTOBasic's GUID property uses it in both PrimaryKey
        /// attributes, and it is the first field that Compare.IsMatch checks.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdBACGUID = "BACGUID";
        public const string FdBASGUID = "BASGUID";
        public const string FdOrgGUID = "OrgGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Column for DTOBasic.CallDate, which is a non-nullable DateTime. Date_Called, further
        /// down, maps to the nullable DateTime? DateCalled instead.
        /// </summary>
        public const string FdCallDate = "Call_Date";
        public const string FdExtension = "Extension";
        public const string FdCommercialNumber = "Commercial_Number";
        public const string FdCallType = "Call_Type";
        public const string FdAuthCode = "Auth_Code";
        public const string FdCountry = "Country";
        public const string FdState = "State";
        public const string FdCity = "City";
        public const string FdCalledNumber = "Called_Number";
        public const string FdTrunk = "Trunk";
        /// <summary>
        /// Maps to Cost, a non-nullable Decimal, whereas Foreign_Currency maps to a nullable
        /// Decimal?.
        /// </summary>
        public const string FdCost = "Cost";
        /// <summary>
        /// Maps to a non-nullable Double. Call_Duration maps to a nullable Int32?, so the two
        /// columns differ in type as well as in name.
        /// </summary>
        public const string FdDuration = "Duration";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdExtensionUpdated = "Extension_Updated";
        public const string FdForeignCurrency = "Foreign_Currency";
        public const string FdCellPhoneImported = "Cell_Phone_Imported";
        public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
        public const string FdVendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
        public const string FdVendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
        public const string FdCallDuration = "Call_Duration";
        /// <summary>
        /// Maps to a String property, not a number, and so does Year_Month.
        /// </summary>
        public const string FdMinutes = "Minutes";
        public const string FdYearMonth = "Year_Month";
        public const string FdIsBilled = "IsBilled";
        public const string FdDateCalled = "Date_Called";
        public const string FdIsPriced = "Is_Priced";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
        /// <summary>
        /// This is the last column. DTOBasic, SchemaName and Compare each have a matching member
        /// for it.
        /// </summary>
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
    }
}

namespace Unique.DTO.Table.CallRecordArchive
{
    /// <summary>
    /// Holds the same column names as literals rather than reading them from SchemaDef, so its
    /// results and SchemaDef's constants are kept equal only by hand. The class has no state.
    /// Query.GetHelper passes it as a type argument to InstanceTableQuery.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Differs from CallRecord's SchemaName only in this returned text, and every Fn method
        /// here uses it as the prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "CallRecordArchive";
        }

        /// <summary>
        /// With the default false it returns "GUID", and with true it returns
        /// "CallRecordArchive.GUID". Each Fn method below repeats this same branch.
        /// </summary>
        public string FnGUID(Boolean includeTableName = false)
        {
            string str = "GUID";
            if (includeTableName)
            {
                // A plain dot join, with no brackets or quotes around the table part or the column
                // part.
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnBACGUID(Boolean includeTableName = false)
        {
            string str = "BACGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnBASGUID(Boolean includeTableName = false)
        {
            string str = "BASGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnOrgGUID(Boolean includeTableName = false)
        {
            string str = "OrgGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnSiteGUID(Boolean includeTableName = false)
        {
            string str = "SiteGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnSwitchGUID(Boolean includeTableName = false)
        {
            string str = "SwitchGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        /// <summary>
        /// FnCallDate(true) gives "CallRecordArchive.Call_Date". The column text differs from the
        /// DTOBasic property name, CallDate.
        /// </summary>
        public string FnCallDate(Boolean includeTableName = false)
        {
            string str = "Call_Date";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnExtension(Boolean includeTableName = false)
        {
            string str = "Extension";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCommercialNumber(Boolean includeTableName = false)
        {
            string str = "Commercial_Number";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCallType(Boolean includeTableName = false)
        {
            string str = "Call_Type";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnAuthCode(Boolean includeTableName = false)
        {
            string str = "Auth_Code";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCountry(Boolean includeTableName = false)
        {
            string str = "Country";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnState(Boolean includeTableName = false)
        {
            string str = "State";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCity(Boolean includeTableName = false)
        {
            string str = "City";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCalledNumber(Boolean includeTableName = false)
        {
            string str = "Called_Number";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnTrunk(Boolean includeTableName = false)
        {
            string str = "Trunk";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCost(Boolean includeTableName = false)
        {
            string str = "Cost";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        /// <summary>
        /// Names the Duration column. FnCallDuration names the separate Call_Duration column.
        /// </summary>
        public string FnDuration(Boolean includeTableName = false)
        {
            string str = "Duration";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnBilledHistoryGUID(Boolean includeTableName = false)
        {
            string str = "BilledHistoryGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnExtensionUpdated(Boolean includeTableName = false)
        {
            string str = "Extension_Updated";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnForeignCurrency(Boolean includeTableName = false)
        {
            string str = "Foreign_Currency";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCellPhoneImported(Boolean includeTableName = false)
        {
            string str = "Cell_Phone_Imported";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnVendorMediaImportProjectGUID(Boolean includeTableName = false)
        {
            string str = "VendorMediaImportProjectGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnVendorMediaImportPrjFileGUID(Boolean includeTableName = false)
        {
            string str = "VendorMediaImportPrjFileGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnVendorMediaImportPrjGroupGUID(Boolean includeTableName = false)
        {
            string str = "VendorMediaImportPrjGroupGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCallDuration(Boolean includeTableName = false)
        {
            string str = "Call_Duration";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnMinutes(Boolean includeTableName = false)
        {
            string str = "Minutes";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnYearMonth(Boolean includeTableName = false)
        {
            string str = "Year_Month";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnIsBilled(Boolean includeTableName = false)
        {
            string str = "IsBilled";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnDateCalled(Boolean includeTableName = false)
        {
            string str = "Date_Called";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnIsPriced(Boolean includeTableName = false)
        {
            string str = "Is_Priced";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnSubscriberGUID(Boolean includeTableName = false)
        {
            string str = "SubscriberGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnBillingRunGUID(Boolean includeTableName = false)
        {
            string str = "BillingRunGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        /// <summary>
        /// Its text matches SchemaDef.FdCustomerCodeGUID, which is the column of the
        /// CustomerCodeGUID property. A renamed column needs this literal changed as well.
        /// </summary>
        public string FnCustomerCodeGUID(Boolean includeTableName = false)
        {
            string str = "CustomerCodeGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }
    }
}

namespace Unique.DTO.Table.CallRecordArchive
{
    /// <summary>
    /// CallRecordArchive
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        /// <summary>
        /// PRIMARY KEY. 
        /// GUID
        /// </summary>
        [PrimaryKey]
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// BACGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdBACGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdBACGUID)]
        public Guid? BACGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// BASGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdBASGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdBASGUID)]
        public Guid? BASGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// OrgGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdOrgGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdOrgGUID)]
        public Guid? OrgGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// SiteGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdSiteGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// SwitchGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdSwitchGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        /// <summary>
        /// NOT NULLABLE, 
        /// Call_Date
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCallDate)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCallDate)]
        public DateTime CallDate { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Extension
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdExtension)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdExtension)]
        public String Extension { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Commercial_Number
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCommercialNumber)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCommercialNumber)]
        public String CommercialNumber { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Call_Type
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCallType)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCallType)]
        public String CallType { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Auth_Code
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdAuthCode)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdAuthCode)]
        public String AuthCode { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Country
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCountry)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCountry)]
        public String Country { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// State
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdState)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdState)]
        public String State { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// City
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCity)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCity)]
        public String City { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Called_Number
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCalledNumber)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCalledNumber)]
        public String CalledNumber { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Trunk
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdTrunk)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdTrunk)]
        public String Trunk { get; set; }

        /// <summary>
        /// NOT NULLABLE, 
        /// Cost
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCost)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCost)]
        public Decimal Cost { get; set; }

        /// <summary>
        /// NOT NULLABLE, 
        /// Duration
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdDuration)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdDuration)]
        public Double Duration { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// BilledHistoryGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdBilledHistoryGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdBilledHistoryGUID)]
        public Guid? BilledHistoryGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Extension_Updated
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdExtensionUpdated)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdExtensionUpdated)]
        public Boolean? ExtensionUpdated { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Foreign_Currency
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdForeignCurrency)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdForeignCurrency)]
        public Decimal? ForeignCurrency { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Cell_Phone_Imported
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCellPhoneImported)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCellPhoneImported)]
        public Boolean? CellPhoneImported { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// VendorMediaImportProjectGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdVendorMediaImportProjectGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdVendorMediaImportProjectGUID)]
        public Guid? VendorMediaImportProjectGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// VendorMediaImportPrjFileGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdVendorMediaImportPrjFileGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdVendorMediaImportPrjFileGUID)]
        public Guid? VendorMediaImportPrjFileGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// VendorMediaImportPrjGroupGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdVendorMediaImportPrjGroupGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdVendorMediaImportPrjGroupGUID)]
        public Guid? VendorMediaImportPrjGroupGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Call_Duration
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCallDuration)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCallDuration)]
        public Int32? CallDuration { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Minutes
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdMinutes)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdMinutes)]
        public String Minutes { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Year_Month
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdYearMonth)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdYearMonth)]
        public String YearMonth { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// IsBilled
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdIsBilled)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdIsBilled)]
        public Boolean? IsBilled { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Date_Called
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdDateCalled)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdDateCalled)]
        public DateTime? DateCalled { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// Is_Priced
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdIsPriced)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdIsPriced)]
        public Boolean? IsPriced { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// SubscriberGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdSubscriberGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// BillingRunGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdBillingRunGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdBillingRunGUID)]
        public Guid? BillingRunGUID { get; set; }

        /// <summary>
        /// NULLABLE, 
        /// CustomerCodeGUID
        /// </summary>
        [Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCustomerCodeGUID)]
        [NPoco.Column(Unique.DTO.Table.CallRecordArchive.SchemaDef.FdCustomerCodeGUID)]
        public Guid? CustomerCodeGUID { get; set; }

        /// <summary>
        /// Makes a shallow copy with MemberwiseClone, producing a new DTOBasic with every property
        /// value copied. All properties are value types, nullable value types or immutable strings,
        /// so assigning a property on the copy leaves the original as it was. GUID is copied too,
        /// so the copy carries the same primary key value as the original.
        /// </summary>
        public DTOBasic Copy() {
            // MemberwiseClone returns object, hence the cast. The cast cannot fail, because
            // MemberwiseClone returns an object of the instance's own runtime type, which is
            // DTOBasic or a type derived from it. No constructor runs for the copy.
            return (DTOBasic)MemberwiseClone(); }
    }
}

namespace Unique.DTO.Table.CallRecordArchive
{
	/// <summary>
	/// A stateless holder for the static IsMatch check, so there is nothing to create an instance
	/// of.
	/// </summary>
	public class Compare
	{
		/// <summary>
		/// Returns true only when all column properties are equal. It checks them in declaration
		/// order and returns at the first difference, and since GUID comes first, rows with
		/// different keys fail at once. Both arguments must be non-null, because the first check
		/// reads first.GUID and second.GUID, and a null reference throws NullReferenceException. A
		/// row compared with itself or with its Copy() returns true, unless Duration is NaN.
		/// </summary>
		public static Boolean IsMatch(
			DTOBasic first,
			DTOBasic second
		) {
			// Guid equality compares the full 128-bit value, so Guid.Empty matches only
			// Guid.Empty.
			if (first.GUID != second.GUID) return false;
			// Nullable comparisons use lifted operators. Two nulls count as equal, and null
			// against any set value counts as different; for example, a null BACGUID against a set
			// one returns false here.
			if (first.BACGUID != second.BACGUID) return false;
			if (first.BASGUID != second.BASGUID) return false;
			if (first.OrgGUID != second.OrgGUID) return false;
			if (first.SiteGUID != second.SiteGUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			// DateTime != compares ticks only, so two dates with equal ticks but a different Kind,
			// such as Utc and Local, still count as equal.
			if (first.CallDate != second.CallDate) return false;
			// String != compares by value, ordinal and case-sensitive. "100" matches "100", "abc"
			// does not match "ABC", and null differs from the empty string.
			if (first.Extension != second.Extension) return false;
			if (first.CommercialNumber != second.CommercialNumber) return false;
			if (first.CallType != second.CallType) return false;
			if (first.AuthCode != second.AuthCode) return false;
			if (first.Country != second.Country) return false;
			if (first.State != second.State) return false;
			if (first.City != second.City) return false;
			if (first.CalledNumber != second.CalledNumber) return false;
			if (first.Trunk != second.Trunk) return false;
			// Decimal equality ignores trailing zeros, so 1.5m and 1.50m count as equal here even
			// though they print differently.
			if (first.Cost != second.Cost) return false;
			// Double is compared exactly, so 0.1 + 0.2 does not equal 0.3. A NaN Duration never
			// equals anything, not even itself, which makes IsMatch return false.
			if (first.Duration != second.Duration) return false;
			if (first.BilledHistoryGUID != second.BilledHistoryGUID) return false;
			// Boolean? has three states, and null, true and false each differ from the other two.
			if (first.ExtensionUpdated != second.ExtensionUpdated) return false;
			// When both sides are set, the nullable Decimal keeps the same equality that ignores
			// trailing zeros; null against any value counts as different.
			if (first.ForeignCurrency != second.ForeignCurrency) return false;
			if (first.CellPhoneImported != second.CellPhoneImported) return false;
			if (first.VendorMediaImportProjectGUID != second.VendorMediaImportProjectGUID) return false;
			if (first.VendorMediaImportPrjFileGUID != second.VendorMediaImportPrjFileGUID) return false;
			if (first.VendorMediaImportPrjGroupGUID != second.VendorMediaImportPrjGroupGUID) return false;
			// Int32? comparison, under which null against 0 counts as different.
			if (first.CallDuration != second.CallDuration) return false;
			// Minutes and YearMonth are strings, so "05" and "5" count as different values.
			if (first.Minutes != second.Minutes) return false;
			if (first.YearMonth != second.YearMonth) return false;
			// IsBilled is Boolean?, so an unset flag does not match false.
			if (first.IsBilled != second.IsBilled) return false;
			// DateTime? comparison, under which null against a date counts as different. Two set
			// dates follow the same ticks-only rule as CallDate.
			if (first.DateCalled != second.DateCalled) return false;
			if (first.IsPriced != second.IsPriced) return false;
			if (first.SubscriberGUID != second.SubscriberGUID) return false;
			if (first.BillingRunGUID != second.BillingRunGUID) return false;
			// This is the last column check. A property that has no line of its own in this list
			// plays no part in IsMatch.
			if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
			// Reached only when every check above found equal values.
			return true;
		}
	}
}

namespace Unique.DTO.Table.CallRecordArchive
{
    /// <summary>
    /// Adds only GetHelper to what CommonTableQuery&lt;DTOBasic&gt; provides, tying the query type
    /// to this table's row class.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic> {
        /// <summary>
        /// Builds a new InstanceTableQuery on each call, typed on this table's DTOBasic and
        /// SchemaName, so each caller gets its own helper instance rather than a shared one.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
    }
}
