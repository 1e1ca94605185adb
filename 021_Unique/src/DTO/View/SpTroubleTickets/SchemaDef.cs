/*
 * Lists the SpTroubleTickets view name and its column names as constants matching SchemaName and
 * the DTOBasic attributes in this namespace.
 */
namespace Unique.DTO.View.SpTroubleTickets {
	public class SchemaDef {
		public const string TableOrViewName= "SpTroubleTickets";
		public const string FdGUID= "GUID";
		/// <summary>
		/// TCOGuid keeps its mixed-case spelling, unlike the upper-case GUID suffix on other
		/// columns, so the string must be used exactly as written.
		/// </summary>
		public const string FdTCOGuid= "TCOGuid";
		public const string FdOrderNumber= "Order_Number";
		public const string FdRecordGUID= "RecordGUID";
		public const string FdComponentType= "ComponentType";
		public const string FdCurrentStatus= "Current_Status";
		public const string FdComponentTypeName= "ComponentTypeName";
		public const string FdComponentNumberorName= "Component_Number_or_Name";
		/// <summary>
		/// Each formatted date is its own column beside the raw Open_Date or Close_Date, with its
		/// own constant.
		/// </summary>
		public const string FdFormattedOpenDate= "FormattedOpenDate";
		public const string FdOpenDate= "Open_Date";
		public const string FdFormattedCloseDate= "FormattedCloseDate";
		public const string FdCloseDate= "Close_Date";
		public const string FdPortalRequest= "Portal_Request";
		public const string FdWorkFlowName= "WorkFlow_Name";
		public const string FdContactName= "Contact_Name";
		public const string FdContactPhone= "Contact_Phone";
		public const string FdAccountGUID= "AccountGUID";
		public const string FdPortalCreatedBySubscriberGUID= "Portal_Created_By_Subscriber_GUID";
	}
}
