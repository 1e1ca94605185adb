/*
 * Lists the CellPhoneMain table and column names as public constants, the same strings that
 * SchemaName's methods return without the table prefix.
 */
namespace Unique.DTO.Table.CellPhoneMain
{
	/// <summary>
	/// Constants can be used where a method call cannot, such as attribute arguments and switch
	/// case labels. C# copies const values into each assembly that uses them at compile time, so a
	/// changed value reaches other assemblies only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// There is no qualified form here; to get CellPhoneMain.Vendor, join TableOrViewName, a
		/// dot and FdVendor, or call SchemaName.FnVendor(true).
		/// </summary>
		public const string TableOrViewName                =    "CellPhoneMain";
		public const string FdGUID                         =    "GUID";
		/// <summary>
		/// The Fd names drop the column's underscores: FdTelephoneNumber holds Telephone_Number.
		/// </summary>
		public const string FdTelephoneNumber              =    "Telephone_Number";
		public const string FdSiteGUID                     =    "SiteGUID";
		public const string FdCellPhoneTypeGUID            =    "CellPhoneTypeGUID";
		public const string FdSimNumber                    =    "Sim_Number";
		public const string FdPINNumber                    =    "PIN_Number";
		public const string FdVendor                       =    "Vendor";
		public const string FdServiceProvider              =    "Service_Provider";
		public const string FdPublishingOption             =    "Publishing_Option";
		public const string FdOrganizationGUID             =    "OrganizationGUID";
		public const string FdSubscriberGUID               =    "SubscriberGUID";
		public const string FdEndUser                      =    "End_User";
		public const string FdJobTitle                     =    "Job_Title";
		public const string FdOrderNumber                  =    "Order_Number";
		public const string FdPurchaseOrderNumber          =    "Purchase_Order_Number";
		public const string FdCellPhoneInstallDate         =    "Cell_Phone_Install_Date";
		public const string FdPurchaseTrackingNumber       =    "Purchase_Tracking_Number";
		public const string FdTariff                       =    "Tariff";
		/// <summary>
		/// The numbered columns keep their number at the end of the Fd name, from FdCellMisc1 for
		/// Cell_Misc_1 up to FdCellMisc15, and FdCellDate1 to FdCellDate5.
		/// </summary>
		public const string FdCellMisc1                    =    "Cell_Misc_1";
		public const string FdCellMisc2                    =    "Cell_Misc_2";
		public const string FdCellMisc3                    =    "Cell_Misc_3";
		public const string FdCellMisc4                    =    "Cell_Misc_4";
		public const string FdCellMisc5                    =    "Cell_Misc_5";
		public const string FdCellMisc6                    =    "Cell_Misc_6";
		public const string FdCellMisc7                    =    "Cell_Misc_7";
		public const string FdCellMisc8                    =    "Cell_Misc_8";
		public const string FdCellMisc9                    =    "Cell_Misc_9";
		public const string FdCellMisc10                   =    "Cell_Misc_10";
		public const string FdCellMisc11                   =    "Cell_Misc_11";
		public const string FdCellMisc12                   =    "Cell_Misc_12";
		public const string FdCellMisc13                   =    "Cell_Misc_13";
		public const string FdCellMisc14                   =    "Cell_Misc_14";
		public const string FdCellMisc15                   =    "Cell_Misc_15";
		public const string FdCellDate1                    =    "Cell_Date_1";
		public const string FdCellDate2                    =    "Cell_Date_2";
		public const string FdCellDate3                    =    "Cell_Date_3";
		public const string FdCellDate4                    =    "Cell_Date_4";
		/// <summary>
		/// A column added or renamed here needs the same change in SchemaName, so that both lists
		/// stay alike.
		/// </summary>
		public const string FdCellDate5                    =    "Cell_Date_5";
	}

}
