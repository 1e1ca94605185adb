/*
 * Lists the PortalDynamicCallReport view name and its 18 column names as compile-time constants,
 * one per DTOBasic property and in the same order, with text identical to that DTO's Column
 * attributes and to the strings SchemaName returns.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalDynamicCallReport
{
    public class SchemaDef
    {
		public const string TableOrViewName = "PortalDynamicCallReport";
		/// <summary>
		/// GUID is the column behind DTOBasic.GUID and its GUIDField interface.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdSubscriber = "Subscriber";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdOrgGUID = "OrgGUID";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSite = "Site";
		public const string FdCallDate = "Call_Date";
		public const string FdExtension = "Extension";
		public const string FdCallType = "Call_Type";
		public const string FdCountry = "Country";
		public const string FdState = "State";
		public const string FdCity = "City";
		public const string FdCalledNumber = "Called_Number";
		public const string FdCost = "Cost";
		public const string FdDuration = "Duration";
	}
}
