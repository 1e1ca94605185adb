/*
 * Holds the name and the column names of the CellPhoneCustomerCode view as compile-time string
 * constants, so that query-building code can refer to them by name instead of repeating the
 * literals.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CellPhoneCustomerCode {
	#region CellPhoneCustomerCode
	/// <summary>
	/// Const members are inlined into callers at compile time, so a changed value reaches other
	/// assemblies only when they are rebuilt.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "CellPhoneCustomerCode";
		public const string FdGUID = "GUID";
		public const string FdSite = "Site";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdOrganizationPath = "Organization_Path";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdTelephoneNumber = "Telephone_Number";
		public const string FdSubscriber = "Subscriber";
		public const string FdJobDescription = "Job_Description";
		public const string FdCellMisc1 = "Cell_Misc_1";
		public const string FdCellMisc2 = "Cell_Misc_2";
		public const string FdCellMisc3 = "Cell_Misc_3";
		public const string FdCellMisc4 = "Cell_Misc_4";
		public const string FdCellMisc5 = "Cell_Misc_5";
	}
	#endregion CellPhoneCustomerCode
}
