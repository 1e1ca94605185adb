/*
 * Maps one row of the BulkImportProjectAccountingDefault table, keyed on GUID and linked by
 * BulkImportProjectGUID. SchemaDef names the table and nine columns, SchemaName returns those
 * names with or without the table prefix, DTOBasic holds a row, Compare checks two rows property
 * by property, and Query returns a typed helper. Apart from GUID and BulkImportProjectGUID, every
 * column is nullable, so a row may leave any of the site, customer code, organization, subscriber,
 * account and billing date values unset.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using System;
using System.Linq.Expressions;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.BulkImportProjectAccountingDefault
{
    public class SchemaDef
    {
	public const string TableOrViewName = "BulkImportProjectAccountingDefault";
	
	public const string FdGUID = "GUID";
	public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
	public const string FdSiteGUID = "SiteGUID";
	public const string FdCustomerCodeGUID = "CustomerCodeGUID";
	public const string FdOrganizationGUID = "OrganizationGUID";
	public const string FdSubscriberGUID = "SubscriberGUID";
	public const string FdAccountGUID = "AccountGUID";
	public const string FdBillingStartDate = "Billing_Start_Date";
	public const string FdBillingEndDate = "Billing_End_Date";
    }
    public class SchemaName
    {
	public string TableOrViewName()
	    	{
	    	return SchemaDef.TableOrViewName;
		}
	
	/// <summary>
	/// For example, FnSiteGUID(true) yields BulkImportProjectAccountingDefault.SiteGUID, while the
	/// plain form yields SiteGUID.
	/// </summary>
	public string FnGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnBulkImportProjectGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdBulkImportProjectGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnSiteGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdSiteGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnCustomerCodeGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdCustomerCodeGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnOrganizationGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdOrganizationGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnSubscriberGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdSubscriberGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnAccountGUID(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdAccountGUID;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnBillingStartDate(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdBillingStartDate;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
	
	public string FnBillingEndDate(bool includeTableName = false)
	    {
	    string colname = SchemaDef.FdBillingEndDate;
		if(includeTableName)
		   {
		   colname = SchemaDef.TableOrViewName + "." + colname;
		   }
		return colname;
	    }
    }
    /// <summary>
    /// GUID is the key in both the library's attributes and NPoco's. Because of ExplicitColumns,
    /// only the nine properties carrying NPoco.Column take part in NPoco mapping.
    /// </summary>
    [Serializable]
    	[TableOrView(SchemaDef.TableOrViewName)]
    	[TableName(SchemaDef.TableOrViewName)]
    	[NPoco.PrimaryKey(SchemaDef.FdGUID)]
    	[ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
	[Utilities.DTO.Reflection.PrimaryKey]
		[Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID
		{
		get;
		set;
		}
	/// <summary>
	/// BulkImportProjectGUID is a non-nullable Guid, so a DTOBasic created without setting it holds
	/// Guid.Empty, not null.
	/// </summary>
	[Utilities.DTO.Reflection.Column(SchemaDef.FdBulkImportProjectGUID)]
		[NPoco.Column(SchemaDef.FdBulkImportProjectGUID)]
		public Guid BulkImportProjectGUID
		{
		get;
		set;
		}
	/// <summary>
	/// SiteGUID and the four Guid? properties after it may be null, and Compare treats a null as
	/// equal only to another null.
	/// </summary>
	[Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
		[NPoco.Column(SchemaDef.FdSiteGUID)]
		public Guid? SiteGUID
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerCodeGUID)]
		[NPoco.Column(SchemaDef.FdCustomerCodeGUID)]
		public Guid? CustomerCodeGUID
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
		[NPoco.Column(SchemaDef.FdOrganizationGUID)]
		public Guid? OrganizationGUID
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
		[NPoco.Column(SchemaDef.FdSubscriberGUID)]
		public Guid? SubscriberGUID
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdAccountGUID)]
		[NPoco.Column(SchemaDef.FdAccountGUID)]
		public Guid? AccountGUID
		{
		get;
		set;
		}
	/// <summary>
	/// The billing dates are DateTime?. DateTime equality in Compare looks at ticks only, so two
	/// dates with the same ticks but a different Kind still count as equal.
	/// </summary>
	[Utilities.DTO.Reflection.Column(SchemaDef.FdBillingStartDate)]
		[NPoco.Column(SchemaDef.FdBillingStartDate)]
		public DateTime? BillingStartDate
		{
		get;
		set;
		}
	[Utilities.DTO.Reflection.Column(SchemaDef.FdBillingEndDate)]
		[NPoco.Column(SchemaDef.FdBillingEndDate)]
		public DateTime? BillingEndDate
		{
		get;
		set;
		}
	/// <summary>
	/// Shallow copy; every field is a value type or a nullable value type, so the copy is fully
	/// independent of its source.
	/// </summary>
	public DTOBasic Copy()
	    {
	    return (DTOBasic) MemberwiseClone();
	    }
    }
    public class Compare
    {
	/// <summary>
	/// Checks the nine properties in declaration order and returns false at the first difference.
	/// Nullable comparisons are lifted, so null against null is equal and null against a value is
	/// not; for example, SiteGUID null vs null passes, but null vs a Guid fails. A null argument
	/// throws NullReferenceException.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second)
	    {
	    if (first.GUID != second.GUID)
		{
		return false;
		}
	    if (first.BulkImportProjectGUID != second.BulkImportProjectGUID)
		{
		return false;
		}
	    if (first.SiteGUID != second.SiteGUID)
		{
		return false;
		}
	    if (first.CustomerCodeGUID != second.CustomerCodeGUID)
		{
		return false;
		}
	    if (first.OrganizationGUID != second.OrganizationGUID)
		{
		return false;
		}
	    if (first.SubscriberGUID != second.SubscriberGUID)
		{
		return false;
		}
	    if (first.AccountGUID != second.AccountGUID)
		{
		return false;
		}
	    if (first.BillingStartDate != second.BillingStartDate)
		{
		return false;
		}
	    if (first.BillingEndDate != second.BillingEndDate)
		{
		return false;
		}
	    return true;
	    }
    }
    public class Query : CommonTableQuery<DTOBasic>
    {
	
	/// <summary>
	/// Returns a new helper on each call.
	/// </summary>
	public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
	    {
		return new InstanceTableQuery<DTOBasic,SchemaName>();
	    }
	
    }
}
