/*
 * Describes the VendorImportCallDetailAll view to the data layer in three ways that have to agree.
 * SchemaName returns each column name as a string, optionally prefixed with the view name.
 * DTOBasic holds one row, and each property is tied to its column by a pair of attributes that
 * carry the same string. Query binds the shared CommonQuery base to DTOBasic. None of the types
 * keeps state, so no call order is needed, but the names are repeated as literals rather than
 * shared: renaming a column means editing its SchemaName method and both attributes on its
 * property.
 */
using System;
namespace Unique.DTO.View.VendorImportCallDetailAll {
    /// <summary>
    /// Has no fields, so every instance returns the same strings and one shared instance can serve
    /// any number of callers. Each Fn method's string equals the Column attribute on the DTOBasic
    /// property with the same name minus the Fn prefix.
    /// </summary>
    public class SchemaName  {
        /// <summary>
        /// Returns the same literal that the TableOrView and TableName attributes on DTOBasic
        /// carry, so changing the view name means changing all three places.
        /// </summary>
        public string TableOrViewName() {  
            return "VendorImportCallDetailAll";
        } 
		/// <summary>
		/// With the default false the bare column name comes back, "GUID". With true the view name
		/// and a dot go in front, giving "VendorImportCallDetailAll.GUID", which keeps the column
		/// unambiguous in SQL that joins this view to another source with a GUID column.
		/// </summary>
		public string FnGUID( bool includeTableName = false ) {
			string fnName = "GUID";
			// The prefix is typed as a literal here rather than taken from TableOrViewName(), so
			// every method in this class carries its own copy of the view name.
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			// Only one of two fixed strings can come out, and no check is made that the column
			// exists in the view.
			return fnName;
		}
        /// <summary>
        /// This column is read into a non-nullable Guid on DTOBasic, whereas the one named by
        /// FnVendorInvoiceGUID is read into Guid?, so only the latter can carry a null into the
        /// DTO.
        /// </summary>
        public string FnVendorInvoiceFileGUID( bool includeTableName = false ) {
			string fnName = "VendorInvoiceFileGUID";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorInvoiceGUID( bool includeTableName = false ) {
			string fnName = "VendorInvoiceGUID";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// The method name drops the underscores but the returned string keeps the view's spelling:
        /// FnCallDate(true) gives "VendorImportCallDetailAll.Call_Date". The string, not the method
        /// name, is what has to match the Column attributes.
        /// </summary>
        public string FnCallDate( bool includeTableName = false ) {
			string fnName = "Call_Date";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Call_Time is a column apart from Call_Date; both are read into nullable DateTime on
        /// DTOBasic, so either can be null independently of the other.
        /// </summary>
        public string FnCallTime( bool includeTableName = false ) {
			string fnName = "Call_Time";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnExtension( bool includeTableName = false ) {
			string fnName = "Extension";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Customer_Code and Customer_Number further down are distinct columns, each with its own
        /// method and its own DTO property.
        /// </summary>
        public string FnCustomerCode( bool includeTableName = false ) {
			string fnName = "Customer_Code";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// SiteGUID is read into Guid? and Site into a string; OrganizationGUID and
        /// Organization_Name form the same kind of pair a few methods below.
        /// </summary>
        public string FnSiteGUID( bool includeTableName = false ) {
			string fnName = "SiteGUID";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnSite( bool includeTableName = false ) {
			string fnName = "Site";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnOrganizationGUID( bool includeTableName = false ) {
			string fnName = "OrganizationGUID";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnOrganizationName( bool includeTableName = false ) {
			string fnName = "Organization_Name";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Organization_Path is read as a plain string; nothing in this class splits or interprets
        /// it.
        /// </summary>
        public string FnOrganizationPath( bool includeTableName = false ) {
			string fnName = "Organization_Path";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnCommercialNumber( bool includeTableName = false ) {
			string fnName = "Commercial_Number";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnCallType( bool includeTableName = false ) {
			string fnName = "Call_Type";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Like the other text columns, Auth_Code is read into a string, which may be null in the
        /// DTO.
        /// </summary>
        public string FnAuthCode( bool includeTableName = false ) {
			string fnName = "Auth_Code";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Country, State and City are single-word column names, so the flag is the only thing that
        /// changes the result: FnCity(true) returns "VendorImportCallDetailAll.City".
        /// </summary>
        public string FnCountry( bool includeTableName = false ) {
			string fnName = "Country";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnState( bool includeTableName = false ) {
			string fnName = "State";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnCity( bool includeTableName = false ) {
			string fnName = "City";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Called_Number is read into a string on DTOBasic, not into a numeric type.
        /// </summary>
        public string FnCalledNumber( bool includeTableName = false ) {
			string fnName = "Called_Number";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Duration_In_Seconds is read into long?, so a 90-second call arrives as 90 and a null
        /// stays null; it is not turned into a TimeSpan.
        /// </summary>
        public string FnDurationInSeconds( bool includeTableName = false ) {
			string fnName = "Duration_In_Seconds";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Data_Usage_In_KB is read into double?, the only floating-point property on DTOBasic; the
        /// other amounts use decimal or long.
        /// </summary>
        public string FnDataUsageInKB( bool includeTableName = false ) {
			string fnName = "Data_Usage_In_KB";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Cost is read into a non-nullable decimal, unlike Exchange_Rate and Foreign_Currency,
        /// which are decimal?; code that reads DTOBasic.Cost therefore always gets a number.
        /// </summary>
        public string FnCost( bool includeTableName = false ) {
			string fnName = "Cost";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Currency_Symbol and Billing_Currency are separate string columns, each with its own
        /// method and property.
        /// </summary>
        public string FnCurrencySymbol( bool includeTableName = false ) {
			string fnName = "Currency_Symbol";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnBillingCurrency( bool includeTableName = false ) {
			string fnName = "Billing_Currency";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Exchange_Rate is read into decimal?, so a missing rate is null rather than 0, and C#
        /// lifted arithmetic on it, such as Cost * ExchangeRate, yields null as well.
        /// </summary>
        public string FnExchangeRate( bool includeTableName = false ) {
			string fnName = "Exchange_Rate";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnTariff( bool includeTableName = false ) {
			string fnName = "Tariff";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Foreign_Currency is read into decimal?, whereas Billing_Currency and Currency_Symbol are
        /// read into strings.
        /// </summary>
        public string FnForeignCurrency( bool includeTableName = false ) {
			string fnName = "Foreign_Currency";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// The ten Vendor_Call_Miscellaneous columns share one pattern: the digit at the end of the
        /// method name is the column's suffix, so FnVendorCallMiscellaneous10(true) returns
        /// "VendorImportCallDetailAll.Vendor_Call_Miscellaneous_10". All ten are read into strings.
        /// </summary>
        public string FnVendorCallMiscellaneous1( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_1";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous2( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_2";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous3( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_3";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous4( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_4";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous5( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_5";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous6( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_6";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous7( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_7";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous8( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_8";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous9( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_9";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorCallMiscellaneous10( bool includeTableName = false ) {
			string fnName = "Vendor_Call_Miscellaneous_10";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Billing_Run_Creation_Date is read into DateTime?, as are Invoice_Date, Call_Date and
        /// Call_Time.
        /// </summary>
        public string FnBillingRunCreationDate( bool includeTableName = false ) {
			string fnName = "Billing_Run_Creation_Date";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnInvoiceNumber( bool includeTableName = false ) {
			string fnName = "Invoice_Number";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnInvoiceDate( bool includeTableName = false ) {
			string fnName = "Invoice_Date";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        public string FnVendorName( bool includeTableName = false ) {
			string fnName = "Vendor_Name";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// Customer_Number is read into a string; its qualified form is
        /// "VendorImportCallDetailAll.Customer_Number".
        /// </summary>
        public string FnCustomerNumber( bool includeTableName = false ) {
			string fnName = "Customer_Number";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
        /// <summary>
        /// File_Name is the last column named here; a column added to the view needs a method like
        /// this one and a matching DTOBasic property with both Column attributes, or the two lists
        /// drift apart.
        /// </summary>
        public string FnFileName( bool includeTableName = false ) {
			string fnName = "File_Name";
			if(includeTableName){
				fnName = "VendorImportCallDetailAll."+ fnName;
			}
			return fnName;
		}
    }
}

namespace Unique.DTO.View.VendorImportCallDetailAll {
    /// <summary>
    /// Holds one row of the view. TableOrView and TableName both carry the view name, and
    /// ExplicitColumns makes NPoco map only properties marked with its Column attribute, so a
    /// property added without that attribute is left out of reads. Each property also carries the
    /// Reflection Column attribute with the same string, and the class declares GUIDField alongside
    /// its GUID property.
    /// </summary>
    [System.Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrView("VendorImportCallDetailAll")]
    [Unique.Lib.NPoco.TableName("VendorImportCallDetailAll")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase ,
	Unique.CoreBase.DTO.GUIDField 
    {
        /// <summary>
        /// GUID is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// VendorInvoiceFileGUID is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VendorInvoiceFileGUID")]
		[Unique.Lib.NPoco.Column("VendorInvoiceFileGUID")]
        public System.Guid VendorInvoiceFileGUID { get; set; }
        /// <summary>
        /// VendorInvoiceGUID is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VendorInvoiceGUID")]
		[Unique.Lib.NPoco.Column("VendorInvoiceGUID")]
        public System.Guid? VendorInvoiceGUID { get; set; }
        /// <summary>
        /// CallDate is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Call_Date")]
		[Unique.Lib.NPoco.Column("Call_Date")]
        public System.DateTime? CallDate { get; set; }
        /// <summary>
        /// CallTime is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Call_Time")]
		[Unique.Lib.NPoco.Column("Call_Time")]
        public System.DateTime? CallTime { get; set; }
        /// <summary>
        /// Extension is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Extension")]
		[Unique.Lib.NPoco.Column("Extension")]
        public string Extension { get; set; }
        /// <summary>
        /// CustomerCode is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
		[Unique.Lib.NPoco.Column("Customer_Code")]
        public string CustomerCode { get; set; }
        /// <summary>
        /// SiteGUID is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }
        /// <summary>
        /// Site is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Site")]
		[Unique.Lib.NPoco.Column("Site")]
        public string Site { get; set; }
        /// <summary>
        /// OrganizationGUID is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
        /// <summary>
        /// OrganizationName is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		[Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }
        /// <summary>
        /// OrganizationPath is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
		[Unique.Lib.NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }
        /// <summary>
        /// CommercialNumber is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Commercial_Number")]
		[Unique.Lib.NPoco.Column("Commercial_Number")]
        public string CommercialNumber { get; set; }
        /// <summary>
        /// CallType is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		[Unique.Lib.NPoco.Column("Call_Type")]
        public string CallType { get; set; }
        /// <summary>
        /// AuthCode is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Auth_Code")]
		[Unique.Lib.NPoco.Column("Auth_Code")]
        public string AuthCode { get; set; }
        /// <summary>
        /// Country is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Country")]
		[Unique.Lib.NPoco.Column("Country")]
        public string Country { get; set; }
        /// <summary>
        /// State is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("State")]
		[Unique.Lib.NPoco.Column("State")]
        public string State { get; set; }
        /// <summary>
        /// City is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("City")]
		[Unique.Lib.NPoco.Column("City")]
        public string City { get; set; }
        /// <summary>
        /// CalledNumber is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Called_Number")]
		[Unique.Lib.NPoco.Column("Called_Number")]
        public string CalledNumber { get; set; }
        /// <summary>
        /// DurationInSeconds is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Duration_In_Seconds")]
		[Unique.Lib.NPoco.Column("Duration_In_Seconds")]
        public long? DurationInSeconds { get; set; }
        /// <summary>
        /// DataUsageInKB is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Data_Usage_In_KB")]
		[Unique.Lib.NPoco.Column("Data_Usage_In_KB")]
        public double? DataUsageInKB { get; set; }
        /// <summary>
        /// Cost is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Cost")]
		[Unique.Lib.NPoco.Column("Cost")]
        public decimal Cost { get; set; }
        /// <summary>
        /// CurrencySymbol is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Currency_Symbol")]
		[Unique.Lib.NPoco.Column("Currency_Symbol")]
        public string CurrencySymbol { get; set; }
        /// <summary>
        /// BillingCurrency is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Billing_Currency")]
		[Unique.Lib.NPoco.Column("Billing_Currency")]
        public string BillingCurrency { get; set; }
        /// <summary>
        /// ExchangeRate is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate")]
		[Unique.Lib.NPoco.Column("Exchange_Rate")]
        public decimal? ExchangeRate { get; set; }
        /// <summary>
        /// Tariff is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Tariff")]
		[Unique.Lib.NPoco.Column("Tariff")]
        public string Tariff { get; set; }
        /// <summary>
        /// ForeignCurrency is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency")]
		[Unique.Lib.NPoco.Column("Foreign_Currency")]
        public decimal? ForeignCurrency { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous1 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_1")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_1")]
        public string VendorCallMiscellaneous1 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous2 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_2")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_2")]
        public string VendorCallMiscellaneous2 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous3 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_3")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_3")]
        public string VendorCallMiscellaneous3 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous4 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_4")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_4")]
        public string VendorCallMiscellaneous4 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous5 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_5")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_5")]
        public string VendorCallMiscellaneous5 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous6 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_6")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_6")]
        public string VendorCallMiscellaneous6 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous7 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_7")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_7")]
        public string VendorCallMiscellaneous7 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous8 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_8")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_8")]
        public string VendorCallMiscellaneous8 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous9 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_9")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_9")]
        public string VendorCallMiscellaneous9 { get; set; }
        /// <summary>
        /// VendorCallMiscellaneous10 is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Call_Miscellaneous_10")]
		[Unique.Lib.NPoco.Column("Vendor_Call_Miscellaneous_10")]
        public string VendorCallMiscellaneous10 { get; set; }
        /// <summary>
        /// BillingRunCreationDate is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Creation_Date")]
		[Unique.Lib.NPoco.Column("Billing_Run_Creation_Date")]
        public System.DateTime? BillingRunCreationDate { get; set; }
        /// <summary>
        /// InvoiceNumber is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
		[Unique.Lib.NPoco.Column("Invoice_Number")]
        public string InvoiceNumber { get; set; }
        /// <summary>
        /// InvoiceDate is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Invoice_Date")]
		[Unique.Lib.NPoco.Column("Invoice_Date")]
        public System.DateTime? InvoiceDate { get; set; }
        /// <summary>
        /// VendorName is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
		[Unique.Lib.NPoco.Column("Vendor_Name")]
        public string VendorName { get; set; }
        /// <summary>
        /// CustomerNumber is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Customer_Number")]
		[Unique.Lib.NPoco.Column("Customer_Number")]
        public string CustomerNumber { get; set; }
        /// <summary>
        /// FileName is / has:
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("File_Name")]
		[Unique.Lib.NPoco.Column("File_Name")]
        public string FileName { get; set; }
        /// <summary>
        /// Create a copy of this DTOBasic.
        /// </summary>
        /// <returns>DTOBasic with same data.</returns>
        public DTOBasic Copy() {
            // MemberwiseClone copies each property's value into a new object. Every property is a
            // value type or a string, and strings cannot be changed in place, so setting a
            // property on the copy leaves the original as it was.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}

namespace Unique.DTO.View.VendorImportCallDetailAll {
    /// <summary>
    /// Has no members of its own: all query behaviour comes from CommonQuery, and the DTOBasic type
    /// argument selects the row type those queries work with.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        
    }
}
