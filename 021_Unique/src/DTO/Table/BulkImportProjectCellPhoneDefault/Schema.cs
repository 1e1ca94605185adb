/*
 * Keeps the database names for the BulkImportProjectCellPhoneDefault table in one place. SchemaDef
 * holds them as compile-time constants, which lets DTOBasic pass them straight into attribute
 * arguments. SchemaName wraps the same constants in instance methods, one per column, that return
 * either the bare column name or the name prefixed with the table name and a dot. The methods keep
 * no state and read only the constants, so repeated calls on any instance return equal strings.
 */
namespace Unique.DTO.Table.BulkImportProjectCellPhoneDefault
{
	/// <summary>
	/// Each Fd constant holds the column name as stored, which often differs from the C# property
	/// name. Most use underscores between words, while the Guid columns keep the property spelling.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Serves both as the table name in DTOBasic's attributes and as the prefix that every Fn
		/// method adds when includeTableName is true.
		/// </summary>
		public const string TableOrViewName = "BulkImportProjectCellPhoneDefault";

		/// <summary>
		/// FdGUID also names the primary-key column in DTOBasic's class attributes.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdCellPhoneTypeGUID = "CellPhoneTypeGUID";
		/// <summary>
		/// Changing a value here renames the column for both attribute sets on DTOBasic and for
		/// SchemaName, since each of them reads this constant.
		/// </summary>
		public const string FdSimNumber = "Sim_Number";
		public const string FdPINNumber = "PIN_Number";
		public const string FdVendor = "Vendor";
		public const string FdServiceProvider = "Service_Provider";
		public const string FdPublishingOption = "Publishing_Option";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdEndUser = "End_User";
		public const string FdJobTitle = "Job_Title";
		public const string FdOrderNumber = "Order_Number";
		public const string FdPurchaseOrderNumber = "Purchase_Order_Number";
		/// <summary>
		/// The install-date column spells out the whole property name with underscores:
		/// CellPhoneInstallDate becomes Cell_Phone_Install_Date.
		/// </summary>
		public const string FdCellPhoneInstallDate = "Cell_Phone_Install_Date";
		public const string FdPurchaseTrackingNumber = "Purchase_Tracking_Number";
		public const string FdTariff = "Tariff";
		/// <summary>
		/// The numbered Cell_Misc columns run from 1 to 15 with an underscore before the number, so
		/// CellMisc10 maps to Cell_Misc_10.
		/// </summary>
		public const string FdCellMisc1 = "Cell_Misc_1";
		public const string FdCellMisc2 = "Cell_Misc_2";
		public const string FdCellMisc3 = "Cell_Misc_3";
		public const string FdCellMisc4 = "Cell_Misc_4";
		public const string FdCellMisc5 = "Cell_Misc_5";
		public const string FdCellMisc6 = "Cell_Misc_6";
		public const string FdCellMisc7 = "Cell_Misc_7";
		public const string FdCellMisc8 = "Cell_Misc_8";
		public const string FdCellMisc9 = "Cell_Misc_9";
		public const string FdCellMisc10 = "Cell_Misc_10";
		public const string FdCellMisc11 = "Cell_Misc_11";
		public const string FdCellMisc12 = "Cell_Misc_12";
		public const string FdCellMisc13 = "Cell_Misc_13";
		public const string FdCellMisc14 = "Cell_Misc_14";
		public const string FdCellMisc15 = "Cell_Misc_15";
		/// <summary>
		/// The Cell_Date columns follow the same pattern, numbered 1 to 5.
		/// </summary>
		public const string FdCellDate1 = "Cell_Date_1";
		public const string FdCellDate2 = "Cell_Date_2";
		public const string FdCellDate3 = "Cell_Date_3";
		public const string FdCellDate4 = "Cell_Date_4";
		public const string FdCellDate5 = "Cell_Date_5";
	}

	/// <summary>
	/// The class has no fields and only instance methods. It must be instantiated before use,
	/// though every instance behaves the same.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare table name with no schema or owner prefix.
		/// </summary>
		public string TableOrViewName()
		{
			return (SchemaDef.TableOrViewName);
		}

		/// <summary>
		/// Every Fn method follows this shape. The optional includeTableName defaults to false, so
		/// FnGUID() yields the bare column name.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			// Starting from the constant means the false path returns it unchanged.
			string fieldName = SchemaDef.FdGUID;
			// With includeTableName true the result becomes
			// "BulkImportProjectCellPhoneDefault.GUID". No brackets or quotes are added around
			// either part.
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnBulkImportProjectGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdBulkImportProjectGUID;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// FnSiteGUID and the other Guid column methods return names identical to their DTOBasic
		/// property names.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdSiteGUID;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellPhoneTypeGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellPhoneTypeGUID;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// FnSimNumber(true) returns "BulkImportProjectCellPhoneDefault.Sim_Number", which is the
		/// stored column name and not the property name SimNumber.
		/// </summary>
		public string FnSimNumber(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdSimNumber;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// FnPINNumber() returns "PIN_Number", keeping the upper-case prefix of the property.
		/// </summary>
		public string FnPINNumber(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdPINNumber;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnVendor(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdVendor;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// FnServiceProvider(false) returns "Service_Provider". The underscore is part of the
		/// constant and is not added here.
		/// </summary>
		public string FnServiceProvider(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdServiceProvider;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// Returns Publishing_Option, the column behind DTOBasic's byte? PublishingOption property.
		/// </summary>
		public string FnPublishingOption(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdPublishingOption;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdOrganizationGUID;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdSubscriberGUID;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// A call with includeTableName true builds a new string by concatenation every time;
		/// nothing is cached.
		/// </summary>
		public string FnEndUser(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdEndUser;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnJobTitle(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdJobTitle;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnOrderNumber(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdOrderNumber;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// FnPurchaseOrderNumber(true) yields
		/// "BulkImportProjectCellPhoneDefault.Purchase_Order_Number".
		/// </summary>
		public string FnPurchaseOrderNumber(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdPurchaseOrderNumber;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// FnCellPhoneInstallDate(true) yields
		/// "BulkImportProjectCellPhoneDefault.Cell_Phone_Install_Date".
		/// </summary>
		public string FnCellPhoneInstallDate(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellPhoneInstallDate;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnPurchaseTrackingNumber(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdPurchaseTrackingNumber;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// Tariff is one of the columns whose stored name matches the property name exactly.
		/// </summary>
		public string FnTariff(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdTariff;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// The CellMisc methods differ only in the constant they read; FnCellMisc1() returns
		/// "Cell_Misc_1".
		/// </summary>
		public string FnCellMisc1(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc1;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc2(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc2;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc3(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc3;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc4(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc4;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc5(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc5;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc6(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc6;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc7(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc7;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc8(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc8;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc9(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc9;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// Two-digit numbers work the same way: FnCellMisc10(true) gives
		/// "BulkImportProjectCellPhoneDefault.Cell_Misc_10".
		/// </summary>
		public string FnCellMisc10(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc10;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc11(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc11;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc12(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc12;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc13(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc13;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc14(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc14;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellMisc15(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellMisc15;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// The CellDate methods cover columns 1 to 5, and FnCellDate1() returns "Cell_Date_1".
		/// </summary>
		public string FnCellDate1(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellDate1;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellDate2(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellDate2;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellDate3(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellDate3;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		public string FnCellDate4(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellDate4;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}

		/// <summary>
		/// This is the last method. Keeping a new column consistent with the rest means adding a
		/// SchemaDef constant, a matching Fn method here, a property on DTOBasic and a check in
		/// Compare.IsMatch.
		/// </summary>
		public string FnCellDate5(bool includeTableName = false)
		{
			string fieldName = SchemaDef.FdCellDate5;
			if (includeTableName) fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName; 
		}
	}
}
