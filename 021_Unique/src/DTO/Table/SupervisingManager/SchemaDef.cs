using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SupervisingManager
{
public partial class SchemaDef
{
	/// <summary>
	/// Must equal the TableName attribute and SchemaName.TableOrViewName(). Each Fd constant must
	/// equal the Column attribute on the matching DTOBasic property. The column names use
	/// underscores, so FdLimitBySite is "Limit_By_Site", not the property name.
	/// </summary>
	public const string TableOrViewName = "SupervisingManager";
	
	/// <summary>
	/// Unique identifying ID for every record created.
	/// </summary>
	public const string FdGUID = "GUID";

	/// <summary>
	/// No more and 50 characters to identify the Supervising Manager 
	/// </summary>
	public const string FdSupervisingManagerName = "Supervising_Manager_Name";

	/// <summary>
	/// Contains the GUID of the account this Suevising Manager was created under
	/// </summary>
	public const string FdSubscriberGUID = "SubscriberGUID";

	/// <summary>
	/// Limit the Supervising Manager to only bills for the manager's Site
	/// </summary>
	public const string FdLimitBySite = "Limit_By_Site";

	/// <summary>
	/// Limit the Supervising Manager to only bills stored under organization GUIDs controlled by the Site to which the manager is assigned
	/// </summary>
	public const string FdLimitByOrganization = "Limit_By_Organization";

	/// <summary>
	/// Limit the Supervising Manager to only bills stored under accounts which are controlled by the manager's organization
	/// </summary>
	public const string FdLimitByAccount = "Limit_By_Account";

	/// <summary>
	/// Bills only under the manager's organization, not those below it
	/// </summary>
	public const string FdLimitBillingDetailByOrganization = "Limit_Billing_Detail_By_Organization";
}
}
