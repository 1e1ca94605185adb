/*
 * Holds the column names of the WorkPackageSelectionList view as string constants, so query code
 * can refer to the view's columns without retyping the literals. The SchemaName class in the same
 * namespace reads each constant and returns it either bare or prefixed with the view name.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//@[betsAddUsingView]
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkPackageSelectionList
{
    //@[AddView(tableName="WorkPackageSelectionList",exposeArrayField="")]
	public class SchemaDef
	{
		/// <summary>
		/// View name used as the prefix when SchemaName builds a qualified column name. Because it
		/// is a const, its value is copied into calling assemblies at compile time, so changing it
		/// means rebuilding those callers as well.
		/// </summary>
		public const string TableOrViewName = "WorkPackageSelectionList";
		public const string FdGUID = "GUID";
		public const string FdProjectGUID = "ProjectGUID";
		public const string FdOrderGUID = "OrderGUID";
		public const string FdPackageGUID = "PackageGUID";
		public const string FdSetMainGUID = "SetMainGUID";
		public const string FdCircuitGUID = "CircuitGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdAccountGUID = "AccountGUID";
		public const string FdAuthCodeGUID = "AuthCodeGUID";
		public const string FdCellPhoneGUID = "CellPhoneGUID";
		public const string FdGeneralTaskGUID = "GeneralTaskGUID";
		/// <summary>
		/// From here on the values keep the view's underscore spelling, so a constant's name and
		/// its value differ: FdOrderNumber holds Order_Number.
		/// </summary>
		public const string FdOrderNumber = "Order_Number";
		public const string FdIsTroubleTicket = "Is_Trouble_Ticket";
		public const string FdPackageName = "Package_Name";
		public const string FdPackageType = "Package_Type";
		public const string FdPackageAction = "Package_Action";
		public const string FdResourceApprovalStatus = "Resource_Approval_Status";
		public const string FdResourceNotes = "Resource_Notes";
		public const string FdRequestNotes = "Request_Notes";
		public const string FdOrderStatus = "Order_Status";
		public const string FdDescription = "Description";
		public const string FdTotalOneTimeCost = "Total_One_Time_Cost";
		public const string FdTotalRecurringCost = "Total_Recurring_Cost";
		public const string FdCancelPackageDate = "Cancel_Package_Date";
		public const string FdWorkOrderDescription = "Work_Order_Description";
		public const string FdAS5300PhoneGUID = "AS5300PhoneGUID";
		public const string FdCiscoPhoneGUID = "CiscoPhoneGUID";
		public const string FdSelected = "Selected";
	}
}
