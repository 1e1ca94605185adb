/*
 * Gives code typed access to four vendor-invoice views or tables, one namespace each. In each
 * namespace, SchemaDef holds the column names as constants and SchemaName returns the same names,
 * bare or prefixed with the view name and a dot. The first three namespaces also declare DTOBasic
 * and Query. DTOBasic is a row class whose properties are mapped to those columns by attributes,
 * and Query binds a shared generic query base to that row class. Each column name is written out
 * several times in its namespace: in SchemaDef, in SchemaName, and in two Column attributes. A
 * rename has to touch every copy. None of the code shown builds or runs SQL itself.
 */
namespace Unique.DTO.View.VendorInvoiceEquipmentServiceDetailSingle
{
	/// <summary>
	/// Holds the column names as compile-time constants, so they can be used in attribute arguments
	/// and switch cases. Because they are const, the C# compiler copies the text into any calling
	/// assembly, and a caller keeps the old text after a rename until it is rebuilt.
	/// </summary>
	public class SchemaDef 
	{
		/// <summary>
		/// The same text appears in the TableOrView and TableName attributes on DTOBasic and as the
		/// prefix inside every SchemaName method, so all of these must change together.
		/// </summary>
		public const string TableOrViewName = @"VendorInvoiceEquipmentServiceDetailSingle";
		/// <summary>
		/// DTOBasic maps this column to a non-nullable Guid property, so a freshly constructed row
		/// holds Guid.Empty until it is set.
		/// </summary>
		public const string FdGUID = @"GUID";
		/// <summary>
		/// Of this namespace and the non-Single detail view, only this Single view carries a file
		/// GUID column. The other view carries invoice number, date and vendor name instead.
		/// </summary>
		public const string FdVendorInvoiceFileGUID = @"VendorInvoiceFileGUID";
		/// <summary>
		/// The column text keeps the lower-case "or" of Item_Number_or_Name, and the C# name
		/// ItemNumberorName follows it. Search by that exact spelling, not ItemNumberOrName.
		/// </summary>
		public const string FdItemNumberorName = @"Item_Number_or_Name";
		public const string FdEquipmentName = @"Equipment_Name";
		public const string FdInstallDate = @"Install_Date";
		public const string FdDeleteDate = @"Delete_Date";
		public const string FdQuantity = @"Quantity";
		/// <summary>
		/// One_Time_Cost and Recurring_Cost, like Quantity, map to decimal? in DTOBasic, so a row
		/// can hold null rather than zero.
		/// </summary>
		public const string FdOneTimeCost = @"One_Time_Cost";
		public const string FdRecurringCost = @"Recurring_Cost";
		/// <summary>
		/// The two imported foreign-currency amounts are separate columns from the plain cost
		/// columns. Each maps to its own decimal? property, so a row may hold one amount without
		/// the other.
		/// </summary>
		public const string FdImportedForeignCurrencyOneTimeCost = @"Imported_Foreign_Currency_One_Time_Cost";
		public const string FdImportedForeignCurrencyRecurringCost = @"Imported_Foreign_Currency_Recurring_Cost";
		public const string FdEquipmentOrServiceType = @"Equipment_Or_Service_Type";
		public const string FdVendorEquipmentName = @"Vendor_Equipment_Name";
		public const string FdSerialNumber = @"Serial_Number";
		public const string FdLocation = @"Location";
		public const string FdNotes = @"Notes";
		/// <summary>
		/// Part_Number and Part_Name appear only in this Single view's names, not in the other
		/// detail view.
		/// </summary>
		public const string FdPartNumber = @"Part_Number";
		public const string FdPartName = @"Part_Name";
	}

	/// <summary>
	/// Instance-method counterpart of SchemaDef. It has no fields, so any instance, including a
	/// fresh new SchemaName(), returns identical strings. Each Fn method returns the bare column
	/// name, or, when includeTableName is true, the view name, a dot and the column name. No
	/// quoting or brackets are added either way.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same text as SchemaDef.TableOrViewName, but as a method rather than a
		/// constant.
		/// </summary>
		public string TableOrViewName() { return @"VendorInvoiceEquipmentServiceDetailSingle"; }
		/// <summary>
		/// Example: FnGUID() returns "GUID", and FnGUID(true) returns
		/// "VendorInvoiceEquipmentServiceDetailSingle.GUID". The prefix is a literal written into
		/// each method; it is not read from TableOrViewName().
		/// </summary>
		public string FnGUID(bool includeTableName = false) { string s = @"GUID"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnVendorInvoiceFileGUID(bool includeTableName = false) { string s = @"VendorInvoiceFileGUID"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		/// <summary>
		/// FnItemNumberorName(true) returns
		/// "VendorInvoiceEquipmentServiceDetailSingle.Item_Number_or_Name", keeping the column's
		/// own casing.
		/// </summary>
		public string FnItemNumberorName(bool includeTableName = false) { string s = @"Item_Number_or_Name"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnEquipmentName(bool includeTableName = false) { string s = @"Equipment_Name"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnInstallDate(bool includeTableName = false) { string s = @"Install_Date"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnDeleteDate(bool includeTableName = false) { string s = @"Delete_Date"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnQuantity(bool includeTableName = false) { string s = @"Quantity"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnOneTimeCost(bool includeTableName = false) { string s = @"One_Time_Cost"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnRecurringCost(bool includeTableName = false) { string s = @"Recurring_Cost"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnImportedForeignCurrencyOneTimeCost(bool includeTableName = false) { string s = @"Imported_Foreign_Currency_One_Time_Cost"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnImportedForeignCurrencyRecurringCost(bool includeTableName = false) { string s = @"Imported_Foreign_Currency_Recurring_Cost"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnEquipmentOrServiceType(bool includeTableName = false) { string s = @"Equipment_Or_Service_Type"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnVendorEquipmentName(bool includeTableName = false) { string s = @"Vendor_Equipment_Name"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnSerialNumber(bool includeTableName = false) { string s = @"Serial_Number"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnLocation(bool includeTableName = false) { string s = @"Location"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnNotes(bool includeTableName = false) { string s = @"Notes"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnPartNumber(bool includeTableName = false) { string s = @"Part_Number"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
		public string FnPartName(bool includeTableName = false) { string s = @"Part_Name"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetailSingle." + s; return s;}
 	}

	/// <summary>
	/// Row class for the view. Serializable allows runtime serialization. TableOrView and TableName
	/// carry the view name, and ExplicitColumns is paired with a Column attribute on every
	/// property. The class implements IDTOBase and GUIDField.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("VendorInvoiceEquipmentServiceDetailSingle")]
	[Unique.Lib.NPoco.TableName("VendorInvoiceEquipmentServiceDetailSingle")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : global::Unique.CoreBase.DTO.IDTOBase, global::Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Every property carries two Column attributes with the same text, one from each mapping
		/// namespace. A renamed column must be changed in both, and in SchemaDef and SchemaName
		/// too.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"GUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"GUID")]
		public System.Guid GUID {get;set;}

		/// <summary>
		/// VendorInvoiceFileGUID is a non-nullable Guid, so like GUID it holds Guid.Empty on a new
		/// instance until assigned.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"VendorInvoiceFileGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"VendorInvoiceFileGUID")]
		public System.Guid VendorInvoiceFileGUID {get;set;}

		[Unique.Lib.NPoco.Column(@"Item_Number_or_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Item_Number_or_Name")]
		public string ItemNumberorName {get;set;}

		[Unique.Lib.NPoco.Column(@"Equipment_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Equipment_Name")]
		public string EquipmentName {get;set;}

		/// <summary>
		/// InstallDate is non-nullable, so a new instance holds default(DateTime), which is
		/// DateTime.MinValue. DeleteDate below is DateTime? and stays null until set, so a row can
		/// have no delete date.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Install_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Install_Date")]
		public System.DateTime InstallDate {get;set;}

		[Unique.Lib.NPoco.Column(@"Delete_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Delete_Date")]
		public System.DateTime? DeleteDate {get;set;}

		/// <summary>
		/// Quantity and the four cost properties are decimal?, which keeps null distinct from zero.
		/// The lifted arithmetic operators return null if either operand is null. For example,
		/// Quantity 2 times OneTimeCost null gives null, not 0.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Quantity")]
		[Unique.Utilities.DTO.Reflection.Column(@"Quantity")]
		public decimal? Quantity {get;set;}

		[Unique.Lib.NPoco.Column(@"One_Time_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"One_Time_Cost")]
		public decimal? OneTimeCost {get;set;}

		[Unique.Lib.NPoco.Column(@"Recurring_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"Recurring_Cost")]
		public decimal? RecurringCost {get;set;}

		[Unique.Lib.NPoco.Column(@"Imported_Foreign_Currency_One_Time_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"Imported_Foreign_Currency_One_Time_Cost")]
		public decimal? ImportedForeignCurrencyOneTimeCost {get;set;}

		[Unique.Lib.NPoco.Column(@"Imported_Foreign_Currency_Recurring_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"Imported_Foreign_Currency_Recurring_Cost")]
		public decimal? ImportedForeignCurrencyRecurringCost {get;set;}

		[Unique.Lib.NPoco.Column(@"Equipment_Or_Service_Type")]
		[Unique.Utilities.DTO.Reflection.Column(@"Equipment_Or_Service_Type")]
		public string EquipmentOrServiceType {get;set;}

		[Unique.Lib.NPoco.Column(@"Vendor_Equipment_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Vendor_Equipment_Name")]
		public string VendorEquipmentName {get;set;}

		[Unique.Lib.NPoco.Column(@"Serial_Number")]
		[Unique.Utilities.DTO.Reflection.Column(@"Serial_Number")]
		public string SerialNumber {get;set;}

		[Unique.Lib.NPoco.Column(@"Location")]
		[Unique.Utilities.DTO.Reflection.Column(@"Location")]
		public string Location {get;set;}

		[Unique.Lib.NPoco.Column(@"Notes")]
		[Unique.Utilities.DTO.Reflection.Column(@"Notes")]
		public string Notes {get;set;}

		[Unique.Lib.NPoco.Column(@"Part_Number")]
		[Unique.Utilities.DTO.Reflection.Column(@"Part_Number")]
		public string PartNumber {get;set;}

		[Unique.Lib.NPoco.Column(@"Part_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Part_Name")]
		public string PartName {get;set;}

		/// <summary>
		/// Shallow copy through MemberwiseClone. Value-type and nullable properties are duplicated,
		/// and string properties share references. .NET strings are immutable, so setting a
		/// property on the copy leaves the original unchanged. A mutable reference-type property
		/// added later would be shared by both objects.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone returns object, so the cast restores DTOBasic. The clone keeps the
			// runtime type, so a subclass instance comes back as that subclass.
			var ret = (DTOBasic)this.MemberwiseClone();
			return ret; 
		}
	}

   	/// <summary>
   	/// Empty subclass that fixes CommonQuery's type argument to this namespace's DTOBasic. All
   	/// behaviour is inherited from the base, and callers can name Query instead of writing out the
   	/// generic type.
   	/// </summary>
   	public class Query : global::Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
 	}
}


namespace Unique.DTO.View.VendorInvoiceEquipmentServiceDetail
{
	/// <summary>
	/// Names for VendorInvoiceEquipmentServiceDetail. It shares the equipment, date, quantity,
	/// cost, type, serial, location and notes columns with the Single view above. It adds
	/// Invoice_Number, Invoice_Date and Vendor_Name, and lacks the file GUID, item,
	/// foreign-currency and part columns.
	/// </summary>
	public class SchemaDef 
	{
		/// <summary>
		/// This is the view name used as the SchemaName prefix and in the DTOBasic table attributes
		/// below.
		/// </summary>
		public const string TableOrViewName = @"VendorInvoiceEquipmentServiceDetail";
		public const string FdGUID = @"GUID";
		public const string FdInvoiceNumber = @"Invoice_Number";
		public const string FdInvoiceDate = @"Invoice_Date";
		public const string FdVendorName = @"Vendor_Name";
		public const string FdEquipmentName = @"Equipment_Name";
		public const string FdInstallDate = @"Install_Date";
		public const string FdDeleteDate = @"Delete_Date";
		public const string FdQuantity = @"Quantity";
		public const string FdOneTimeCost = @"One_Time_Cost";
		public const string FdRecurringCost = @"Recurring_Cost";
		public const string FdEquipmentOrServiceType = @"Equipment_Or_Service_Type";
		public const string FdVendorEquipmentName = @"Vendor_Equipment_Name";
		public const string FdSerialNumber = @"Serial_Number";
		public const string FdLocation = @"Location";
		public const string FdNotes = @"Notes";
	}

	/// <summary>
	/// Same pattern as the first SchemaName, with the prefix VendorInvoiceEquipmentServiceDetail.
	/// FnGUID(true) therefore returns "VendorInvoiceEquipmentServiceDetail.GUID". Calling the wrong
	/// namespace's SchemaName silently qualifies a column with the other view's name.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() { return @"VendorInvoiceEquipmentServiceDetail"; }
		public string FnGUID(bool includeTableName = false) { string s = @"GUID"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnInvoiceNumber(bool includeTableName = false) { string s = @"Invoice_Number"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		/// <summary>
		/// Example: FnInvoiceDate(true) returns "VendorInvoiceEquipmentServiceDetail.Invoice_Date".
		/// The result is plain text with no escaping.
		/// </summary>
		public string FnInvoiceDate(bool includeTableName = false) { string s = @"Invoice_Date"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnVendorName(bool includeTableName = false) { string s = @"Vendor_Name"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnEquipmentName(bool includeTableName = false) { string s = @"Equipment_Name"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnInstallDate(bool includeTableName = false) { string s = @"Install_Date"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnDeleteDate(bool includeTableName = false) { string s = @"Delete_Date"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnQuantity(bool includeTableName = false) { string s = @"Quantity"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnOneTimeCost(bool includeTableName = false) { string s = @"One_Time_Cost"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnRecurringCost(bool includeTableName = false) { string s = @"Recurring_Cost"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnEquipmentOrServiceType(bool includeTableName = false) { string s = @"Equipment_Or_Service_Type"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnVendorEquipmentName(bool includeTableName = false) { string s = @"Vendor_Equipment_Name"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnSerialNumber(bool includeTableName = false) { string s = @"Serial_Number"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnLocation(bool includeTableName = false) { string s = @"Location"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
		public string FnNotes(bool includeTableName = false) { string s = @"Notes"; if(includeTableName) s = @"VendorInvoiceEquipmentServiceDetail." + s; return s;}
 	}

	/// <summary>
	/// Row class for the detail view. The class names SchemaDef, SchemaName, DTOBasic and Query
	/// repeat in every namespace here, so code that imports two of these namespaces must qualify
	/// the names or alias them.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("VendorInvoiceEquipmentServiceDetail")]
	[Unique.Lib.NPoco.TableName("VendorInvoiceEquipmentServiceDetail")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : global::Unique.CoreBase.DTO.IDTOBase, global::Unique.CoreBase.DTO.GUIDField
	{
		[Unique.Lib.NPoco.Column(@"GUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"GUID")]
		public System.Guid GUID {get;set;}

		[Unique.Lib.NPoco.Column(@"Invoice_Number")]
		[Unique.Utilities.DTO.Reflection.Column(@"Invoice_Number")]
		public string InvoiceNumber {get;set;}

		/// <summary>
		/// InvoiceDate and InstallDate are non-nullable DateTime and hold DateTime.MinValue on a
		/// new instance. DeleteDate is DateTime? and may be null.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Invoice_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Invoice_Date")]
		public System.DateTime InvoiceDate {get;set;}

		[Unique.Lib.NPoco.Column(@"Vendor_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Vendor_Name")]
		public string VendorName {get;set;}

		[Unique.Lib.NPoco.Column(@"Equipment_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Equipment_Name")]
		public string EquipmentName {get;set;}

		[Unique.Lib.NPoco.Column(@"Install_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Install_Date")]
		public System.DateTime InstallDate {get;set;}

		[Unique.Lib.NPoco.Column(@"Delete_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Delete_Date")]
		public System.DateTime? DeleteDate {get;set;}

		/// <summary>
		/// As in the Single view, Quantity and both costs are decimal?, so null input propagates
		/// through lifted arithmetic instead of becoming zero.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Quantity")]
		[Unique.Utilities.DTO.Reflection.Column(@"Quantity")]
		public decimal? Quantity {get;set;}

		[Unique.Lib.NPoco.Column(@"One_Time_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"One_Time_Cost")]
		public decimal? OneTimeCost {get;set;}

		[Unique.Lib.NPoco.Column(@"Recurring_Cost")]
		[Unique.Utilities.DTO.Reflection.Column(@"Recurring_Cost")]
		public decimal? RecurringCost {get;set;}

		[Unique.Lib.NPoco.Column(@"Equipment_Or_Service_Type")]
		[Unique.Utilities.DTO.Reflection.Column(@"Equipment_Or_Service_Type")]
		public string EquipmentOrServiceType {get;set;}

		[Unique.Lib.NPoco.Column(@"Vendor_Equipment_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Vendor_Equipment_Name")]
		public string VendorEquipmentName {get;set;}

		[Unique.Lib.NPoco.Column(@"Serial_Number")]
		[Unique.Utilities.DTO.Reflection.Column(@"Serial_Number")]
		public string SerialNumber {get;set;}

		[Unique.Lib.NPoco.Column(@"Location")]
		[Unique.Utilities.DTO.Reflection.Column(@"Location")]
		public string Location {get;set;}

		[Unique.Lib.NPoco.Column(@"Notes")]
		[Unique.Utilities.DTO.Reflection.Column(@"Notes")]
		public string Notes {get;set;}

		/// <summary>
		/// Same shallow MemberwiseClone copy as the first DTOBasic. Every property here is a value
		/// type, a nullable value type or a string, so the copy and the original change
		/// independently.
		/// </summary>
		public DTOBasic Copy()
		{
			var ret = (DTOBasic)this.MemberwiseClone();
			return ret; 
		}
	}

   	/// <summary>
   	/// Binds CommonQuery to this namespace's DTOBasic. It adds no members, so all its behaviour
   	/// comes from the base class.
   	/// </summary>
   	public class Query : global::Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
 	}
}


namespace Unique.DTO.View.VendorInvoiceDiscrepancyTransferHistory
{
	/// <summary>
	/// Names for VendorInvoiceDiscrepancyTransferHistory. Its columns cover vendor and invoice
	/// identity, a discrepancy transfer amount in plain and foreign-currency form, a bill creation
	/// date and a billing start and end date.
	/// </summary>
	public class SchemaDef 
	{
		public const string TableOrViewName = @"VendorInvoiceDiscrepancyTransferHistory";
		public const string FdGUID = @"GUID";
		public const string FdVendorName = @"Vendor_Name";
		public const string FdInvoiceNumber = @"Invoice_Number";
		public const string FdInvoiceDate = @"Invoice_Date";
		/// <summary>
		/// Discrepancy_Transfer_Amount maps to a non-nullable decimal, while the foreign-currency
		/// amount maps to decimal?.
		/// </summary>
		public const string FdDiscrepancyTransferAmount = @"Discrepancy_Transfer_Amount";
		public const string FdForeignCurrencyDiscrepancyTransferAmount = @"Foreign_Currency_Discrepancy_Transfer_Amount";
		public const string FdBillCreationDate = @"Bill_Creation_Date";
		/// <summary>
		/// Billing_Start_Date and Billing_End_Date both map to DateTime?, so either end of the
		/// billing period may be absent on a row.
		/// </summary>
		public const string FdBillingStartDate = @"Billing_Start_Date";
		public const string FdBillingEndDate = @"Billing_End_Date";
	}

	/// <summary>
	/// Same pattern once more, with the prefix VendorInvoiceDiscrepancyTransferHistory. For
	/// example, FnBillingEndDate(true) returns
	/// "VendorInvoiceDiscrepancyTransferHistory.Billing_End_Date".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() { return @"VendorInvoiceDiscrepancyTransferHistory"; }
		public string FnGUID(bool includeTableName = false) { string s = @"GUID"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
		public string FnVendorName(bool includeTableName = false) { string s = @"Vendor_Name"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
		public string FnInvoiceNumber(bool includeTableName = false) { string s = @"Invoice_Number"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
		public string FnInvoiceDate(bool includeTableName = false) { string s = @"Invoice_Date"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
		public string FnDiscrepancyTransferAmount(bool includeTableName = false) { string s = @"Discrepancy_Transfer_Amount"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
		public string FnForeignCurrencyDiscrepancyTransferAmount(bool includeTableName = false) { string s = @"Foreign_Currency_Discrepancy_Transfer_Amount"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
		public string FnBillCreationDate(bool includeTableName = false) { string s = @"Bill_Creation_Date"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
		public string FnBillingStartDate(bool includeTableName = false) { string s = @"Billing_Start_Date"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
		public string FnBillingEndDate(bool includeTableName = false) { string s = @"Billing_End_Date"; if(includeTableName) s = @"VendorInvoiceDiscrepancyTransferHistory." + s; return s;}
 	}

	/// <summary>
	/// Row class for the discrepancy transfer view, with the same attribute set and interfaces as
	/// the other DTOBasic classes.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("VendorInvoiceDiscrepancyTransferHistory")]
	[Unique.Lib.NPoco.TableName("VendorInvoiceDiscrepancyTransferHistory")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : global::Unique.CoreBase.DTO.IDTOBase, global::Unique.CoreBase.DTO.GUIDField
	{
		[Unique.Lib.NPoco.Column(@"GUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"GUID")]
		public System.Guid GUID {get;set;}

		[Unique.Lib.NPoco.Column(@"Vendor_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Vendor_Name")]
		public string VendorName {get;set;}

		[Unique.Lib.NPoco.Column(@"Invoice_Number")]
		[Unique.Utilities.DTO.Reflection.Column(@"Invoice_Number")]
		public string InvoiceNumber {get;set;}

		[Unique.Lib.NPoco.Column(@"Invoice_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Invoice_Date")]
		public System.DateTime InvoiceDate {get;set;}

		/// <summary>
		/// DiscrepancyTransferAmount is plain decimal, unlike every other amount in this document.
		/// A new instance therefore holds 0m, which cannot be told apart from a real zero. The
		/// foreign-currency figure below is decimal? and can be null.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Discrepancy_Transfer_Amount")]
		[Unique.Utilities.DTO.Reflection.Column(@"Discrepancy_Transfer_Amount")]
		public decimal DiscrepancyTransferAmount {get;set;}

		[Unique.Lib.NPoco.Column(@"Foreign_Currency_Discrepancy_Transfer_Amount")]
		[Unique.Utilities.DTO.Reflection.Column(@"Foreign_Currency_Discrepancy_Transfer_Amount")]
		public decimal? ForeignCurrencyDiscrepancyTransferAmount {get;set;}

		/// <summary>
		/// BillCreationDate and the two billing dates are nullable. A lifted comparison returns
		/// false whenever either side is null. For example, BillingStartDate null compared with
		/// &lt; against any BillingEndDate gives false, so range checks need an explicit HasValue
		/// test.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Bill_Creation_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Bill_Creation_Date")]
		public System.DateTime? BillCreationDate {get;set;}

		[Unique.Lib.NPoco.Column(@"Billing_Start_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Billing_Start_Date")]
		public System.DateTime? BillingStartDate {get;set;}

		[Unique.Lib.NPoco.Column(@"Billing_End_Date")]
		[Unique.Utilities.DTO.Reflection.Column(@"Billing_End_Date")]
		public System.DateTime? BillingEndDate {get;set;}

		/// <summary>
		/// Shallow MemberwiseClone copy. With only value types, nullables and strings here, changes
		/// to the copy do not reach the original.
		/// </summary>
		public DTOBasic Copy()
		{
			var ret = (DTOBasic)this.MemberwiseClone();
			return ret; 
		}
	}

   	/// <summary>
   	/// Query type bound to the discrepancy transfer DTOBasic. It adds no members of its own.
   	/// </summary>
   	public class Query : global::Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
 	}
}


namespace Unique.DTO.View.VendorInvoiceCallDetailSingle
{
	/// <summary>
	/// Names for VendorInvoiceCallDetailSingle, whose columns cover call date, time and type,
	/// extension and numbers, cost and currency, minutes, place, file, account, organization, bill
	/// period and funding. In this namespace the names exist as SchemaDef constants and SchemaName
	/// methods.
	/// </summary>
	public class SchemaDef 
	{
		public const string TableOrViewName = @"VendorInvoiceCallDetailSingle";
		public const string FdGUID = @"GUID";
		public const string FdVendorInvoiceFileGUID = @"VendorInvoiceFileGUID";
		/// <summary>
		/// Call_Date and Call_Time are two separate columns, each with its own constant and Fn
		/// method.
		/// </summary>
		public const string FdCallDate = @"Call_Date";
		public const string FdCallTime = @"Call_Time";
		public const string FdCallType = @"Call_Type";
		public const string FdExtension = @"Extension";
		public const string FdCommercialNumber = @"Commercial_Number";
		public const string FdCalledNumber = @"Called_Number";
		/// <summary>
		/// Cost and Foreign_Currency are separate columns with separate constants and Fn methods.
		/// </summary>
		public const string FdCost = @"Cost";
		public const string FdForeignCurrency = @"Foreign_Currency";
		public const string FdMinutes = @"Minutes";
		public const string FdCity = @"City";
		public const string FdState = @"State";
		public const string FdCountry = @"Country";
		public const string FdFileName = @"File_Name";
		public const string FdAccountNumber = @"Account_Number";
		public const string FdOrganizationName = @"Organization_Name";
		/// <summary>
		/// This view names its billing period Bill_From_Date and Bill_To_Date. The discrepancy view
		/// uses Billing_Start_Date and Billing_End_Date instead, so always take the constant from
		/// the matching namespace.
		/// </summary>
		public const string FdBillFromDate = @"Bill_From_Date";
		public const string FdBillToDate = @"Bill_To_Date";
		/// <summary>
		/// Funded_Program, Funds_Center, Fund, Functional_Area and Additional_Fund_Information are
		/// listed in the same order here and in SchemaName.
		/// </summary>
		public const string FdFundedProgram = @"Funded_Program";
		public const string FdFundsCenter = @"Funds_Center";
		public const string FdFund = @"Fund";
		public const string FdFunctionalArea = @"Functional_Area";
		public const string FdAdditionalFundInformation = @"Additional_Fund_Information";
	}

	/// <summary>
	/// Same builder pattern with the prefix VendorInvoiceCallDetailSingle. For example,
	/// FnCallDate(true) returns "VendorInvoiceCallDetailSingle.Call_Date".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() { return @"VendorInvoiceCallDetailSingle"; }
		public string FnGUID(bool includeTableName = false) { string s = @"GUID"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnVendorInvoiceFileGUID(bool includeTableName = false) { string s = @"VendorInvoiceFileGUID"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnCallDate(bool includeTableName = false) { string s = @"Call_Date"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnCallTime(bool includeTableName = false) { string s = @"Call_Time"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnCallType(bool includeTableName = false) { string s = @"Call_Type"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnExtension(bool includeTableName = false) { string s = @"Extension"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnCommercialNumber(bool includeTableName = false) { string s = @"Commercial_Number"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnCalledNumber(bool includeTableName = false) { string s = @"Called_Number"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnCost(bool includeTableName = false) { string s = @"Cost"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnForeignCurrency(bool includeTableName = false) { string s = @"Foreign_Currency"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnMinutes(bool includeTableName = false) { string s = @"Minutes"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnCity(bool includeTableName = false) { string s = @"City"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnState(bool includeTableName = false) { string s = @"State"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnCountry(bool includeTableName = false) { string s = @"Country"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnFileName(bool includeTableName = false) { string s = @"File_Name"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnAccountNumber(bool includeTableName = false) { string s = @"Account_Number"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnOrganizationName(bool includeTableName = false) { string s = @"Organization_Name"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnBillFromDate(bool includeTableName = false) { string s = @"Bill_From_Date"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnBillToDate(bool includeTableName = false) { string s = @"Bill_To_Date"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnFundedProgram(bool includeTableName = false) { string s = @"Funded_Program"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnFundsCenter(bool includeTableName = false) { string s = @"Funds_Center"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		/// <summary>
		/// FnFund returns "Fund", which is also the start of "Funded_Program" and "Funds_Center".
		/// Code that matches column names by prefix or substring instead of equality would confuse
		/// these three.
		/// </summary>
		public string FnFund(bool includeTableName = false) { string s = @"Fund"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		public string FnFunctionalArea(bool includeTableName = false) { string s = @"Functional_Area"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
		/// <summary>
		/// This is the last name builder in the class, matching the last constant in SchemaDef.
		/// </summary>
		public string FnAdditionalFundInformation(bool includeTableName = false) { string s = @"Additional_Fund_Information"; if(includeTableName) s = @"VendorInvoiceCallDetailSingle." + s; return s;}
 	}
}
