/*
 * Returns the PortalDynamicCallReport column names through instance methods, each optionally
 * prefixed with the view name and a dot. Every Fn method starts with the bare name and prepends
 * "PortalDynamicCallReport." only when includeTableName is true; the flag defaults to false. There
 * are no fields, so results never depend on the instance. The literals are repeated here rather
 * than taken from SchemaDef, so both must change together if a column is renamed.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalDynamicCallReport
{
	/// <summary>
	/// Useful Definition
	///  includeTableName = Output the table Name as prefix
	/// </summary>
    public class SchemaName
    {
		/// <summary>
		/// Returns the bare view name and takes no flag; it is the same prefix the Fn methods add.
		/// </summary>
		public string TableOrViewName()
		{
			return "PortalDynamicCallReport";
		}

		/// <summary>
		/// FnGUID() gives "GUID"; FnGUID(true) gives "PortalDynamicCallReport.GUID", a form that
		/// names its source explicitly.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string r = "GUID";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string r = "CustomerCodeGUID";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnCustomerCode(bool includeTableName = false)
		{
			string r = "Customer_Code";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnSubscriber(bool includeTableName = false)
		{
			string r = "Subscriber";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		/// <summary>
		/// SubscriberGUID is a separate column from Subscriber; the two methods return different
		/// names.
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string r = "SubscriberGUID";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnOrgGUID(bool includeTableName = false)
		{
			string r = "OrgGUID";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnOrganizationName(bool includeTableName = false)
		{
			string r = "Organization_Name";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
			string r = "SiteGUID";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnSite(bool includeTableName = false)
		{
			string r = "Site";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		/// <summary>
		/// Call_Date is the column behind the non-nullable DTOBasic.CallDate.
		/// </summary>
		public string FnCallDate(bool includeTableName = false)
		{
			string r = "Call_Date";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnExtension(bool includeTableName = false)
		{
			string r = "Extension";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnCallType(bool includeTableName = false)
		{
			string r = "Call_Type";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnCountry(bool includeTableName = false)
		{
			string r = "Country";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnState(bool includeTableName = false)
		{
			string r = "State";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnCity(bool includeTableName = false)
		{
			string r = "City";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		public string FnCalledNumber(bool includeTableName = false)
		{
			string r = "Called_Number";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		/// <summary>
		/// With true this returns "PortalDynamicCallReport.Cost"; no quoting is added around either
		/// part.
		/// </summary>
		public string FnCost(bool includeTableName = false)
		{
			string r = "Cost";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}

		/// <summary>
		/// Last method; "Duration" is the column behind the double DTOBasic.Duration.
		/// </summary>
		public string FnDuration(bool includeTableName = false)
		{
			string r = "Duration";
			if (includeTableName) {
				r = "PortalDynamicCallReport." + r;
			}
			return r;
		}
	}
}
