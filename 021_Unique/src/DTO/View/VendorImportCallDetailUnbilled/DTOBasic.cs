using System;
using System.Data.Common;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorImportCallDetailUnbilled   
{
	/// <summary>
	/// Column names for this view as constants. const values are compiled into the calling
	/// assemblies, so an edited name takes effect there only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
				/// <summary>
				/// The same view name is also written in both table attributes on DTOBasic and in
				/// every SchemaName prefix, so a rename must change all of them.
				/// </summary>
				public const string TableOrViewName = "VendorImportCallDetailUnbilled";
		public const string FdGUID = "GUID";
		public const string FdVendorInvoiceFileGUID = "VendorInvoiceFileGUID";
		public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
		public const string FdCallDate = "Call_Date";
		public const string FdCallTime = "Call_Time";
		public const string FdExtension = "Extension";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSite = "Site";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdOrganizationPath = "Organization_Path";
		public const string FdCommercialNumber = "Commercial_Number";
		public const string FdCallType = "Call_Type";
		public const string FdAuthCode = "Auth_Code";
		public const string FdCountry = "Country";
		public const string FdState = "State";
		public const string FdCity = "City";
		public const string FdCalledNumber = "Called_Number";
		public const string FdDurationInSeconds = "Duration_In_Seconds";
		public const string FdDataUsageInKB = "Data_Usage_In_KB";
		public const string FdCost = "Cost";
		public const string FdCurrencySymbol = "Currency_Symbol";
		public const string FdBillingCurrency = "Billing_Currency";
		public const string FdExchangeRate = "Exchange_Rate";
		public const string FdTariff = "Tariff";
		public const string FdForeignCurrency = "Foreign_Currency";
		public const string FdVendorCallMiscellaneous1 = "Vendor_Call_Miscellaneous_1";
		public const string FdVendorCallMiscellaneous2 = "Vendor_Call_Miscellaneous_2";
		public const string FdVendorCallMiscellaneous3 = "Vendor_Call_Miscellaneous_3";
		public const string FdVendorCallMiscellaneous4 = "Vendor_Call_Miscellaneous_4";
		public const string FdVendorCallMiscellaneous5 = "Vendor_Call_Miscellaneous_5";
		public const string FdVendorCallMiscellaneous6 = "Vendor_Call_Miscellaneous_6";
		public const string FdVendorCallMiscellaneous7 = "Vendor_Call_Miscellaneous_7";
		public const string FdVendorCallMiscellaneous8 = "Vendor_Call_Miscellaneous_8";
		public const string FdVendorCallMiscellaneous9 = "Vendor_Call_Miscellaneous_9";
		public const string FdVendorCallMiscellaneous10 = "Vendor_Call_Miscellaneous_10";
		public const string FdBillingRunCreationDate = "Billing_Run_Creation_Date";
		public const string FdInvoiceNumber = "Invoice_Number";
		public const string FdInvoiceDate = "Invoice_Date";
		public const string FdVendorName = "Vendor_Name";
		public const string FdCustomerNumber = "Customer_Number";
		public const string FdFileName = "File_Name";
	}

	/// <summary>
	/// Returns column names for building query text. They are bare by default and prefixed with the
	/// view name when includeTableName is true; for example, FnCost(true) gives
	/// "VendorImportCallDetailUnbilled.Cost". Names come back without brackets or quotes.
	/// </summary>
	public class SchemaName
	{
				public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// The schema summary marks GUID as the primary key, so an equality filter on it matches at
		/// most one row. The bare name "GUID" is generic enough that joins will usually need the
		/// qualified form.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string name = SchemaDef.FdGUID;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// VendorInvoiceFileGUID is not null in the view, while VendorInvoiceGUID next to it may be
		/// null. A row can therefore carry a file reference without an invoice reference.
		/// </summary>
		public string FnVendorInvoiceFileGUID(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorInvoiceFileGUID;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// This column is nullable, so rows with no invoice match neither "=" nor "&lt;&gt;"
		/// against a value; find them with IS NULL. The same column name exists in the other vendor
		/// invoice views, so qualify it when joining.
		/// </summary>
		public string FnVendorInvoiceGUID(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorInvoiceGUID;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Call_Date and Call_Time are separate nullable datetime columns. A filter on one says
		/// nothing about the other, and either may be null on its own.
		/// </summary>
		public string FnCallDate(bool includeTableName=false)
		{
			string name = SchemaDef.FdCallDate;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnCallTime(bool includeTableName=false)
		{
			string name = SchemaDef.FdCallTime;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnExtension(bool includeTableName=false)
		{
			string name = SchemaDef.FdExtension;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnCustomerCode(bool includeTableName=false)
		{
			string name = SchemaDef.FdCustomerCode;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnSiteGUID(bool includeTableName=false)
		{
			string name = SchemaDef.FdSiteGUID;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnSite(bool includeTableName=false)
		{
			string name = SchemaDef.FdSite;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnOrganizationGUID(bool includeTableName=false)
		{
			string name = SchemaDef.FdOrganizationGUID;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnOrganizationName(bool includeTableName=false)
		{
			string name = SchemaDef.FdOrganizationName;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnOrganizationPath(bool includeTableName=false)
		{
			string name = SchemaDef.FdOrganizationPath;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnCommercialNumber(bool includeTableName=false)
		{
			string name = SchemaDef.FdCommercialNumber;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnCallType(bool includeTableName=false)
		{
			string name = SchemaDef.FdCallType;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnAuthCode(bool includeTableName=false)
		{
			string name = SchemaDef.FdAuthCode;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnCountry(bool includeTableName=false)
		{
			string name = SchemaDef.FdCountry;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnState(bool includeTableName=false)
		{
			string name = SchemaDef.FdState;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnCity(bool includeTableName=false)
		{
			string name = SchemaDef.FdCity;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnCalledNumber(bool includeTableName=false)
		{
			string name = SchemaDef.FdCalledNumber;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// This column is not null, stored as bigint and read as long, so sums and comparisons over
		/// it need no null handling.
		/// </summary>
		public string FnDurationInSeconds(bool includeTableName=false)
		{
			string name = SchemaDef.FdDurationInSeconds;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// This is a float column read as double. Binary floating point holds most decimal
		/// fractions only approximately, so exact-equality filters on it can miss rows; use ranges
		/// instead.
		/// </summary>
		public string FnDataUsageInKB(bool includeTableName=false)
		{
			string name = SchemaDef.FdDataUsageInKB;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Cost is decimal(38,6) and not null, read as a non-nullable decimal. Six places are kept
		/// after the point, so 0.125 is stored as 0.125000.
		/// </summary>
		public string FnCost(bool includeTableName=false)
		{
			string name = SchemaDef.FdCost;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Currency_Symbol and Billing_Currency are both nvarchar(10), so values longer than ten
		/// characters do not fit either column.
		/// </summary>
		public string FnCurrencySymbol(bool includeTableName=false)
		{
			string name = SchemaDef.FdCurrencySymbol;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnBillingCurrency(bool includeTableName=false)
		{
			string name = SchemaDef.FdBillingCurrency;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Exchange_Rate may be null. In SQL, arithmetic with a null rate yields null rather than
		/// an error, so products such as cost times rate vanish for those rows unless the null is
		/// handled.
		/// </summary>
		public string FnExchangeRate(bool includeTableName=false)
		{
			string name = SchemaDef.FdExchangeRate;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnTariff(bool includeTableName=false)
		{
			string name = SchemaDef.FdTariff;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Foreign_Currency holds decimal(38,6), mapped to decimal?, not text, so filters on it
		/// take numbers.
		/// </summary>
		public string FnForeignCurrency(bool includeTableName=false)
		{
			string name = SchemaDef.FdForeignCurrency;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Vendor_Call_Miscellaneous_1 to _10 are all nullable nvarchar(max). This schema fixes no
		/// meaning for them, so any filter on them depends on what each import puts there.
		/// </summary>
		public string FnVendorCallMiscellaneous1(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous1;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous2(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous2;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous3(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous3;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous4(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous4;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous5(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous5;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous6(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous6;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous7(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous7;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous8(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous8;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous9(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous9;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnVendorCallMiscellaneous10(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorCallMiscellaneous10;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Billing_Run_Creation_Date is an int column mapped to int?, so filters on it take
		/// integers, not DateTime values.
		/// </summary>
		public string FnBillingRunCreationDate(bool includeTableName=false)
		{
			string name = SchemaDef.FdBillingRunCreationDate;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Invoice_Number is varchar here and nvarchar in VendorInvoiceAllChargeSummary. SQL Server
		/// converts the varchar side to nvarchar when the two are compared. The name is shared by
		/// both views, so qualify it in joins.
		/// </summary>
		public string FnInvoiceNumber(bool includeTableName=false)
		{
			string name = SchemaDef.FdInvoiceNumber;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Invoice_Date is smalldatetime here and datetime in VendorInvoiceAllChargeSummary.
		/// smalldatetime rounds to the nearest minute, so values from the two views that look equal
		/// can differ by seconds; compare by day or by range.
		/// </summary>
		public string FnInvoiceDate(bool includeTableName=false)
		{
			string name = SchemaDef.FdInvoiceDate;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		/// <summary>
		/// Vendor_Name is nullable here but not null in VendorInvoiceAllChargeSummary, so code
		/// reading it from this view must handle null. Qualify the name when joining the two.
		/// </summary>
		public string FnVendorName(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorName;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnCustomerNumber(bool includeTableName=false)
		{
			string name = SchemaDef.FdCustomerNumber;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
		public string FnFileName(bool includeTableName=false)
		{
			string name = SchemaDef.FdFileName;
			if(includeTableName) name = "VendorImportCallDetailUnbilled."+name;
			return name;
		}
	}
	/// <summary>
	/// Schema defination<br></br>
	/// View columns: <br></br>
	/// <B>GUID</B>uniqueidentifier(Primary Key)<br></br>
	/// <B>VendorInvoiceFileGUID</B>uniqueidentifier<br></br>
	/// <B>VendorInvoiceGUID</B>uniqueidentifier Null<br></br>
	/// <B>Call_Date</B>datetime Null<br></br>
	/// <B>Call_Time</B>datetime Null<br></br>
	/// <B>Extension</B>nvarchar(255) Null<br></br>
	/// <B>Customer_Code</B>nvarchar(255) Null<br></br>
	/// <B>SiteGUID</B>uniqueidentifier Null<br></br>
	/// <B>Site</B>nvarchar(255) Null<br></br>
	/// <B>OrganizationGUID</B>uniqueidentifier Null<br></br>
	/// <B>Organization_Name</B>nvarchar(255) Null<br></br>
	/// <B>Organization_Path</B>nvarchar(max) Null<br></br>
	/// <B>Commercial_Number</B>nvarchar(255) Null<br></br>
	/// <B>Call_Type</B>nvarchar(255) Null<br></br>
	/// <B>Auth_Code</B>nvarchar(255) Null<br></br>
	/// <B>Country</B>nvarchar(255) Null<br></br>
	/// <B>State</B>nvarchar(255) Null<br></br>
	/// <B>City</B>nvarchar(255) Null<br></br>
	/// <B>Called_Number</B>nvarchar(255) Null<br></br>
	/// <B>Duration_In_Seconds</B>bigint<br></br>
	/// <B>Data_Usage_In_KB</B>float<br></br>
	/// <B>Cost</B>decimal(38,6)<br></br>
	/// <B>Currency_Symbol</B>nvarchar(10) Null<br></br>
	/// <B>Billing_Currency</B>nvarchar(10) Null<br></br>
	/// <B>Exchange_Rate</B>decimal(38,6) Null<br></br>
	/// <B>Tariff</B>nvarchar(255) Null<br></br>
	/// <B>Foreign_Currency</B>decimal(38,6) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_1</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_2</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_3</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_4</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_5</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_6</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_7</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_8</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_9</B>nvarchar(max) Null<br></br>
	/// <B>Vendor_Call_Miscellaneous_10</B>nvarchar(max) Null<br></br>
	/// <B>Billing_Run_Creation_Date</B>int Null<br></br>
	/// <B>Invoice_Number</B>varchar Null<br></br>
	/// <B>Invoice_Date</B>smalldatetime Null<br></br>
	/// <B>Vendor_Name</B>nvarchar(255) Null<br></br>
	/// <B>Customer_Number</B>nvarchar(255) Null<br></br>
	/// <B>File_Name</B>nvarchar(255) Null<br></br>
	/// </summary>
	[Serializable]
	[TableOrView("VendorImportCallDetailUnbilled")]
	[NPoco.TableName("VendorImportCallDetailUnbilled")]
	[NPoco.ExplicitColumns]	
	public class DTOBasic: IDTOBase, GUIDField
	{
		#region Properties
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: uniqueidentifier   Allow Null: No
		/// Description:
		/// </summary>
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: uniqueidentifier   Allow Null: No
		/// Description:
		/// </summary>
		[Column("VendorInvoiceFileGUID")]
		[NPoco.Column("VendorInvoiceFileGUID")]
		public Guid VendorInvoiceFileGUID {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: uniqueidentifier   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("VendorInvoiceGUID")]
		[NPoco.Column("VendorInvoiceGUID")]
		public Guid? VendorInvoiceGUID {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: datetime   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Call_Date")]
		[NPoco.Column("Call_Date")]
		public DateTime? CallDate {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: datetime   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Call_Time")]
		[NPoco.Column("Call_Time")]
		public DateTime? CallTime {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Extension")]
		[NPoco.Column("Extension")]
		public string Extension {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Customer_Code")]
		[NPoco.Column("Customer_Code")]
		public string CustomerCode {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: uniqueidentifier   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("SiteGUID")]
		[NPoco.Column("SiteGUID")]
		public Guid? SiteGUID {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Site")]
		[NPoco.Column("Site")]
		public string Site {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: uniqueidentifier   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("OrganizationGUID")]
		[NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Organization_Name")]
		[NPoco.Column("Organization_Name")]
		public string OrganizationName {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Organization_Path")]
		[NPoco.Column("Organization_Path")]
		public string OrganizationPath {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Commercial_Number")]
		[NPoco.Column("Commercial_Number")]
		public string CommercialNumber {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Call_Type")]
		[NPoco.Column("Call_Type")]
		public string CallType {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Auth_Code")]
		[NPoco.Column("Auth_Code")]
		public string AuthCode {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Country")]
		[NPoco.Column("Country")]
		public string Country {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("State")]
		[NPoco.Column("State")]
		public string State {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("City")]
		[NPoco.Column("City")]
		public string City {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Called_Number")]
		[NPoco.Column("Called_Number")]
		public string CalledNumber {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: bigint   Allow Null: No
		/// Description:
		/// </summary>
		[Column("Duration_In_Seconds")]
		[NPoco.Column("Duration_In_Seconds")]
		public long DurationInSeconds {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: float   Allow Null: No
		/// Description:
		/// </summary>
		[Column("Data_Usage_In_KB")]
		[NPoco.Column("Data_Usage_In_KB")]
		public double DataUsageInKB {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: decimal(38,6)   Allow Null: No
		/// Description:
		/// </summary>
		[Column("Cost")]
		[NPoco.Column("Cost")]
		public decimal Cost {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(10)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Currency_Symbol")]
		[NPoco.Column("Currency_Symbol")]
		public string CurrencySymbol {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(10)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Billing_Currency")]
		[NPoco.Column("Billing_Currency")]
		public string BillingCurrency {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: decimal(38,6)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Exchange_Rate")]
		[NPoco.Column("Exchange_Rate")]
		public decimal? ExchangeRate {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Tariff")]
		[NPoco.Column("Tariff")]
		public string Tariff {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: decimal(38,6)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Foreign_Currency")]
		[NPoco.Column("Foreign_Currency")]
		public decimal? ForeignCurrency {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_1")]
		[NPoco.Column("Vendor_Call_Miscellaneous_1")]
		public string VendorCallMiscellaneous1 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_2")]
		[NPoco.Column("Vendor_Call_Miscellaneous_2")]
		public string VendorCallMiscellaneous2 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_3")]
		[NPoco.Column("Vendor_Call_Miscellaneous_3")]
		public string VendorCallMiscellaneous3 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_4")]
		[NPoco.Column("Vendor_Call_Miscellaneous_4")]
		public string VendorCallMiscellaneous4 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_5")]
		[NPoco.Column("Vendor_Call_Miscellaneous_5")]
		public string VendorCallMiscellaneous5 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_6")]
		[NPoco.Column("Vendor_Call_Miscellaneous_6")]
		public string VendorCallMiscellaneous6 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_7")]
		[NPoco.Column("Vendor_Call_Miscellaneous_7")]
		public string VendorCallMiscellaneous7 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_8")]
		[NPoco.Column("Vendor_Call_Miscellaneous_8")]
		public string VendorCallMiscellaneous8 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_9")]
		[NPoco.Column("Vendor_Call_Miscellaneous_9")]
		public string VendorCallMiscellaneous9 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(max)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Call_Miscellaneous_10")]
		[NPoco.Column("Vendor_Call_Miscellaneous_10")]
		public string VendorCallMiscellaneous10 {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: int   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Billing_Run_Creation_Date")]
		[NPoco.Column("Billing_Run_Creation_Date")]
		public int? BillingRunCreationDate {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: varchar   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Invoice_Number")]
		[NPoco.Column("Invoice_Number")]
		public string InvoiceNumber {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: smalldatetime   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Invoice_Date")]
		[NPoco.Column("Invoice_Date")]
		public DateTime? InvoiceDate {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Vendor_Name")]
		[NPoco.Column("Vendor_Name")]
		public string VendorName {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Customer_Number")]
		[NPoco.Column("Customer_Number")]
		public string CustomerNumber {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.View
		/// Schema type: nvarchar(255)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("File_Name")]
		[NPoco.Column("File_Name")]
		public string FileName {get; set;}
		#endregion

		#region Utility functions

		/// <summary>
		/// Shallow copy via MemberwiseClone. Every property is a string or a value type, so the
		/// copy shares nothing either side can change. The cast holds because the runtime type is
		/// kept.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}


		#endregion
	}


	#region Query

	/// <summary>
	/// Binds the shared query base to this view's DTO. Under NPoco.ExplicitColumns only properties
	/// with NPoco.Column are mapped. The SchemaDef constants, both Column attributes and the
	/// property must keep naming the same column, or the query text and the mapping drift apart.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}

	#endregion
}
