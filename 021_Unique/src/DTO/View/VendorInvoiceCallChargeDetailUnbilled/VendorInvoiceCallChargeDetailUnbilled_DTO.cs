using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorInvoiceCallChargeDetailUnbilled {
	/// <summary>
	/// Column-name helpers for the VendorInvoiceCallChargeDetailUnbilled view. Each Fn method
	/// returns the bare column name. When includeTableName is true it returns the view name, a dot
	/// and the column name instead. For example, FnCost() gives "Cost" and FnCost(true) gives
	/// "VendorInvoiceCallChargeDetailUnbilled.Cost". The prefix is added without brackets, quoting
	/// or a schema name. The methods hold no state, so one instance can serve any number of
	/// callers.
	/// </summary>
	public class SchemaName {
		/// <summary>
		/// This must match the TableOrView and NPoco.TableName attributes on DTOBasic. Every
		/// qualified name is built from it, so renaming it alone would make qualified names point
		/// at a different object than the one DTOBasic is read from.
		/// </summary>
		public string TableOrViewName() {
			return "VendorInvoiceCallChargeDetailUnbilled";
		}
		
		/// <summary>
		/// Data Type: Guid, Primary Key 
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnGUID(bool includeTableName = false) {
			// The bare form is the same string the Column attributes on DTOBasic carry. The
			// qualified form tells this view's columns apart from same-named columns, such as
			// GUID, when another source is joined in.
			String fieldName = "GUID";
			if (includeTableName) {
				// Plain concatenation on each call. Nothing is cached, and the stored name is
				// never changed.
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnCallChargeGUID(bool includeTableName = false) {
			String fieldName = "CallChargeGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorImportFileGUID(bool includeTableName = false) {
			String fieldName = "VendorImportFileGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnInvoiceNumber(bool includeTableName = false) {
			// Database names use underscores and differ from the C# names. Callers must pass the
			// string returned here, not the property name InvoiceNumber.
			String fieldName = "Invoice_Number";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Datetime 
		/// Length=8, Precision=23, Scale=3, Special=None
		/// </summary>
		public string FnInvoiceDate(bool includeTableName = false) {
			String fieldName = "Invoice_Date";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=256, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorName(bool includeTableName = false) {
			// Vendor_Name is Varchar(256). Text longer than 256 characters does not fit the
			// column.
			String fieldName = "Vendor_Name";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnCustomerNumber(bool includeTableName = false) {
			String fieldName = "Customer_Number";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnItemNumberorName(bool includeTableName = false) {
			// Method names keep the lowercase "or" and "and" of their columns, as in
			// FnItemNumberorName and FnChargeDateandTime. Since C# names are case-sensitive,
			// callers must match that spelling.
			String fieldName = "Item_Number_or_Name";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnCommercialNumber(bool includeTableName = false) {
			String fieldName = "Commercial_Number";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=20, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnCallType(bool includeTableName = false) {
			String fieldName = "Call_Type";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=101, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnTariff(bool includeTableName = false) {
			String fieldName = "Tariff";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Datetime 
		/// Length=8, Precision=23, Scale=3, Special=None
		/// </summary>
		public string FnChargeDateandTime(bool includeTableName = false) {
			String fieldName = "Charge_Date_and_Time";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Decimal 
		/// Length=9, Precision=15, Scale=5, Special=None
		/// </summary>
		public string FnCost(bool includeTableName = false) {
			// Precision 15 with scale 5 allows 10 digits before the point and 5 after, for example
			// 1234567890.12345. Foreign_Currency_Cost has the same shape.
			String fieldName = "Cost";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Decimal 
		/// Length=9, Precision=15, Scale=5, Special=None
		/// </summary>
		public string FnForeignCurrencyCost(bool includeTableName = false) {
			String fieldName = "Foreign_Currency_Cost";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=260, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnFileName(bool includeTableName = false) {
			String fieldName = "File_Name";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Int 
		/// Length=4, Precision=10, Scale=0, Special=None
		/// </summary>
		public string FnBillingRunCreationDate(bool includeTableName = false) {
			// Despite its name, this column is an Int, and DTOBasic reads it as int?, not as a
			// date.
			String fieldName = "Billing_Run_Creation_Date";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Datetime 
		/// Length=8, Precision=23, Scale=3, Special=None
		/// </summary>
		public string FnBillingStartDate(bool includeTableName = false) {
			String fieldName = "Billing_Start_Date";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Datetime 
		/// Length=8, Precision=23, Scale=3, Special=None
		/// </summary>
		public string FnBillingEndDate(bool includeTableName = false) {
			String fieldName = "Billing_End_Date";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=206, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnSite(bool includeTableName = false) {
			String fieldName = "Site";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnAccountNumber(bool includeTableName = false) {
			String fieldName = "Account_Number";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=256, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnOrganizationName(bool includeTableName = false) {
			String fieldName = "Organization_Name";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=1000, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnOrganizationPath(bool includeTableName = false) {
			// Organization_Path is Varchar(1000), the widest text column here. Longer paths do not
			// fit.
			String fieldName = "Organization_Path";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=260, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnSubscriberName(bool includeTableName = false) {
			String fieldName = "Subscriber_Name";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnCustomerCode(bool includeTableName = false) {
			String fieldName = "Customer_Code";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnFundedProgram(bool includeTableName = false) {
			String fieldName = "Funded_Program";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Bit 
		/// Length=1, Precision=1, Scale=0, Special=None
		/// </summary>
		public string FnIsMissionFunded(bool includeTableName = false) {
			String fieldName = "Is_Mission_Funded";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=206, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnTypeofServiceID(bool includeTableName = false) {
			// Type_of_Service_ID is a Varchar(206) text column, not a key. The key column is
			// TypeOfServiceGUID. Its helper is spelled FnTypeOfServiceGUID with a capital "Of",
			// while this one is FnTypeofServiceID.
			String fieldName = "Type_of_Service_ID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// No type summary here. DTOBasic reads this column into a non-nullable byte, so only
		/// values from 0 to 255 can be held.
		/// </summary>
		public string FnChargeType(bool includeTableName = false) {
			String fieldName = "ChargeType";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=200, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnEquipmentName(bool includeTableName = false) {
			String fieldName = "Equipment_Name";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=200, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorEquipmentName(bool includeTableName = false) {
			String fieldName = "Vendor_Equipment_Name";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Decimal 
		/// Length=51, Precision=17, Scale=0, Special=None
		/// </summary>
		public string FnQuantity(bool includeTableName = false) {
			// Precision 17 with scale 0 holds whole numbers of up to 17 digits. There is no
			// fractional part.
			String fieldName = "Quantity";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnBillingRunGUID(bool includeTableName = false) {
			// This GUID and the reference GUIDs after it are nullable in DTOBasic, except
			// VendorGUID, which is a plain Guid.
			String fieldName = "BillingRunGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnFundedProgramGUID(bool includeTableName = false) {
			String fieldName = "FundedProgramGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false) {
			String fieldName = "BillingAccountGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false) {
			String fieldName = "OrganizationGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false) {
			String fieldName = "SiteGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false) {
			String fieldName = "SubscriberGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnCustomerCodeGUID(bool includeTableName = false) {
			String fieldName = "CustomerCodeGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnTypeOfServiceGUID(bool includeTableName = false) {
			String fieldName = "TypeOfServiceGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Guid
		/// Length=0, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorGUID(bool includeTableName = false) {
			String fieldName = "VendorGUID";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous1(bool includeTableName = false) {
			// The ten Vendor_Charge_Miscellaneous columns share one shape, Varchar(50). Only the
			// trailing number tells them apart.
			String fieldName = "Vendor_Charge_Miscellaneous_1";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous2(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_2";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous3(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_3";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous4(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_4";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous5(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_5";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous6(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_6";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous7(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_7";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous8(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_8";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous9(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_9";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Data Type: Varchar 
		/// Length=50, Precision=0, Scale=0, Special=None
		/// </summary>
		public string FnVendorChargeMiscellaneous10(bool includeTableName = false) {
			String fieldName = "Vendor_Charge_Miscellaneous_10";
			if (includeTableName) {
				fieldName = TableOrViewName() + "." + fieldName;
			}
			return fieldName;
		}
	}

	#region DTO

	/// <summary>
	/// DATA TRANSFER OBJECT CLASS WHICH MAPPING TO THE TABLE OR VIEW: [VendorInvoiceCallChargeDetailUnbilled]
	/// </summary>
	[Serializable]
	[TableOrView("VendorInvoiceCallChargeDetailUnbilled")]
	[NPoco.TableName("VendorInvoiceCallChargeDetailUnbilled")]
	[NPoco.ExplicitColumns()]
	public class DTOBasic: IDTOBase, GUIDField {		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	DataTypeDefaultValue
		/// </summary>
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID {
			// DTOBasic maps one row of the view, and GUID is its primary key. Because of
			// NPoco.ExplicitColumns, NPoco maps only properties that carry NPoco.Column. A new
			// property therefore needs that attribute. Its name must also match the Column
			// attribute and the SchemaName method for the same column.
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("CallChargeGUID")]
		[NPoco.Column("CallChargeGUID")]
		public Guid CallChargeGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("VendorImportFileGUID")]
		[NPoco.Column("VendorImportFileGUID")]
		public Guid VendorImportFileGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Invoice_Number")]
		[NPoco.Column("Invoice_Number")]
		public String InvoiceNumber {
			get; set;
		}

		/// <summary>
		/// Data Type: Datetime
		/// Length:	8, Precision:	23, Scale: 	3, Special:	None
		/// </summary>
		[Column("Invoice_Date")]
		[NPoco.Column("Invoice_Date")]
		public DateTime InvoiceDate {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	256, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Name")]
		[NPoco.Column("Vendor_Name")]
		public String VendorName {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Customer_Number")]
		[NPoco.Column("Customer_Number")]
		public String CustomerNumber {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Item_Number_or_Name")]
		[NPoco.Column("Item_Number_or_Name")]
		public String ItemNumberorName {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Commercial_Number")]
		[NPoco.Column("Commercial_Number")]
		public String CommercialNumber {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	20, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Call_Type")]
		[NPoco.Column("Call_Type")]
		public String CallType {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	101, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Tariff")]
		[NPoco.Column("Tariff")]
		public String Tariff {
			get; set;
		}

		/// <summary>
		/// Data Type: Datetime
		/// Length:	8, Precision:	23, Scale: 	3, Special:	None
		/// </summary>
		[Column("Charge_Date_and_Time")]
		[NPoco.Column("Charge_Date_and_Time")]
		public DateTime? ChargeDateandTime {
			// Nullable, unlike InvoiceDate above, so a row can lack a charge time. InvoiceDate has
			// no null state.
			get; set;
		}

		/// <summary>
		/// Data Type: Decimal
		/// Length:	9, Precision:	15, Scale: 	5, Special:	None
		/// </summary>
		[Column("Cost")]
		[NPoco.Column("Cost")]
		public Decimal Cost {
			// Cost is a non-nullable value type, as are GUID, CallChargeGUID,
			// VendorImportFileGUID, InvoiceDate, ChargeType and VendorGUID. A NULL in any of those
			// columns has no representation in this class. ForeignCurrencyCost below is nullable.
			get; set;
		}

		/// <summary>
		/// Data Type: Decimal
		/// Length:	9, Precision:	15, Scale: 	5, Special:	None
		/// </summary>
		[Column("Foreign_Currency_Cost")]
		[NPoco.Column("Foreign_Currency_Cost")]
		public Decimal? ForeignCurrencyCost {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	260, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("File_Name")]
		[NPoco.Column("File_Name")]
		public String FileName {
			get; set;
		}

		/// <summary>
		/// Data Type: Int
		/// Length:	4, Precision:	10, Scale: 	0, Special:	None
		/// </summary>
		[Column("Billing_Run_Creation_Date")]
		[NPoco.Column("Billing_Run_Creation_Date")]
		public int? BillingRunCreationDate {
			// Holds an Int column despite the Date in its name. It is null when the column is
			// NULL.
			get; set;
		}

		/// <summary>
		/// Data Type: Datetime
		/// Length:	8, Precision:	23, Scale: 	3, Special:	None
		/// </summary>
		[Column("Billing_Start_Date")]
		[NPoco.Column("Billing_Start_Date")]
		public DateTime? BillingStartDate {
			get; set;
		}

		/// <summary>
		/// Data Type: Datetime
		/// Length:	8, Precision:	23, Scale: 	3, Special:	None
		/// </summary>
		[Column("Billing_End_Date")]
		[NPoco.Column("Billing_End_Date")]
		public DateTime? BillingEndDate {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	206, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Site")]
		[NPoco.Column("Site")]
		public String Site {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Account_Number")]
		[NPoco.Column("Account_Number")]
		public String AccountNumber {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	256, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Organization_Name")]
		[NPoco.Column("Organization_Name")]
		public String OrganizationName {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	1000, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Organization_Path")]
		[NPoco.Column("Organization_Path")]
		public String OrganizationPath {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	260, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Subscriber_Name")]
		[NPoco.Column("Subscriber_Name")]
		public String SubscriberName {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Customer_Code")]
		[NPoco.Column("Customer_Code")]
		public String CustomerCode {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Funded_Program")]
		[NPoco.Column("Funded_Program")]
		public String FundedProgram {
			get; set;
		}

		/// <summary>
		/// Data Type: Bit
		/// Length:	1, Precision:	1, Scale: 	0, Special:	None
		/// </summary>
		[Column("Is_Mission_Funded")]
		[NPoco.Column("Is_Mission_Funded")]
		public Nullable<bool> IsMissionFunded {
			// A Bit column read as Nullable<bool>: true, false, or null when the column is NULL.
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	206, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Type_of_Service_ID")]
		[NPoco.Column("Type_of_Service_ID")]
		public String TypeofServiceID {
			get; set;
		}

		/// <summary>
		/// A byte property without a type summary. It has no null state, and its SchemaName helper
		/// is FnChargeType.
		/// </summary>
		[Column("ChargeType")]
		[NPoco.Column("ChargeType")]
		public byte ChargeType {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	200, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Equipment_Name")]
		[NPoco.Column("Equipment_Name")]
		public String EquipmentName {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	200, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Equipment_Name")]
		[NPoco.Column("Vendor_Equipment_Name")]
		public String VendorEquipmentName {
			get; set;
		}

		/// <summary>
		/// Data Type: Decimal
		/// Length:	51, Precision:	17, Scale: 	0, Special:	None
		/// </summary>
		[Column("Quantity")]
		[NPoco.Column("Quantity")]
		public Decimal? Quantity {
			// Scale 0, so only whole numbers appear even though the type is decimal. Null when the
			// column is NULL.
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("BillingRunGUID")]
		[NPoco.Column("BillingRunGUID")]
		public Guid? BillingRunGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("FundedProgramGUID")]
		[NPoco.Column("FundedProgramGUID")]
		public Guid? FundedProgramGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("BillingAccountGUID")]
		[NPoco.Column("BillingAccountGUID")]
		public Guid? BillingAccountGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("OrganizationGUID")]
		[NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("SiteGUID")]
		[NPoco.Column("SiteGUID")]
		public Guid? SiteGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("SubscriberGUID")]
		[NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("CustomerCodeGUID")]
		[NPoco.Column("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("TypeOfServiceGUID")]
		[NPoco.Column("TypeOfServiceGUID")]
		public Guid? TypeOfServiceGUID {
			get; set;
		}

		/// <summary>
		/// Data Type: Guid
		/// Length:	0, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("VendorGUID")]
		[NPoco.Column("VendorGUID")]
		public Guid VendorGUID {
			// Unlike the nullable reference GUIDs above it, VendorGUID is a plain Guid and has no
			// null state.
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_1")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_1")]
		public String VendorChargeMiscellaneous1 {
			// Property names drop the underscores of their columns but keep the trailing number,
			// from 1 to 10.
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_2")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_2")]
		public String VendorChargeMiscellaneous2 {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_3")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_3")]
		public String VendorChargeMiscellaneous3 {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_4")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_4")]
		public String VendorChargeMiscellaneous4 {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_5")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_5")]
		public String VendorChargeMiscellaneous5 {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_6")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_6")]
		public String VendorChargeMiscellaneous6 {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_7")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_7")]
		public String VendorChargeMiscellaneous7 {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_8")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_8")]
		public String VendorChargeMiscellaneous8 {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_9")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_9")]
		public String VendorChargeMiscellaneous9 {
			get; set;
		}

		/// <summary>
		/// Data Type: Varchar
		/// Length:	50, Precision:	0, Scale: 	0, Special:	None
		/// </summary>
		[Column("Vendor_Charge_Miscellaneous_10")]
		[NPoco.Column("Vendor_Charge_Miscellaneous_10")]
		public String VendorChargeMiscellaneous10 {
			get; set;
		}

		/// <summary>
		/// Copy makes a shallow copy through MemberwiseClone. Every property is a value type or a
		/// string, and strings are immutable. So setting a property on the copy never changes the
		/// original. A reference-type property added later would be shared by both objects.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// DATA TRANSFER OBJECT QUERY CLASS WHICH MAPPING TO THE TABLE OR VIEW: [VendorInvoiceCallChargeDetailUnbilled]
	/// </summary>
	public class Query : CommonQuery<DTOBasic> {
	}
	#endregion

}
