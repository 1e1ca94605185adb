/*
 * Maps the PackageOrderSelectionList view, whose sixteen columns describe a package offered for
 * ordering: name and description, limit flags, byte-coded type and action, optional site,
 * organization and category links, sort order, quantity and cost totals. SchemaDef holds the
 * column names as constants, SchemaName returns them bare or prefixed with the view name, DTOBasic
 * receives each row through paired column attributes, and Query specializes CommonQuery on
 * DTOBasic. The three name lists are separate literals and stay correct only while they match one
 * another and the view.
 */
using System;
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PackageOrderSelectionList
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PackageOrderSelectionList";
		public const string FdGUID = "GUID";
		public const string FdPackageName = "Package_Name";
		public const string FdDescription = "Description";
		/// <summary>
		/// Limit_By_Site and Limit_By_Organization map to bool properties on DTOBasic, but
		/// Limit_By_Subscriber_Type below maps to a byte, so it holds a value from 0 to 255 rather
		/// than a yes/no flag.
		/// </summary>
		public const string FdLimitBySite = "Limit_By_Site";
		public const string FdLimitByOrganization = "Limit_By_Organization";
		public const string FdLimitBySubscriberType = "Limit_By_Subscriber_Type";
		public const string FdPackageType = "Package_Type";
		public const string FdPackageAction = "Package_Action";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdIsPrivate = "Is_Private";
		public const string FdPackageCategoryGUID = "PackageCategoryGUID";
		/// <summary>
		/// SortOrder has no underscore, unlike the other multi-word columns here, so FnSortOrder
		/// returns SortOrder while FnIsPrivate returns Is_Private.
		/// </summary>
		public const string FdSortOrder = "SortOrder";
		public const string FdQuantityToCreate = "Quantity_To_Create";
		public const string FdTotalOneTimeCost = "Total_One_Time_Cost";
		public const string FdTotalRecurringCost = "Total_Recurring_Cost";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PackageOrderSelectionList";
		}

		/// <summary>
		/// Every Fn method below follows the same rule. With the default false it returns the bare
		/// column; with true it prepends PackageOrderSelectionList and a dot, so FnSiteGUID(true)
		/// gives PackageOrderSelectionList.SiteGUID.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string field = "GUID";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnPackageName(bool includeTableName=false)
		{
			string field = "Package_Name";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnDescription(bool includeTableName=false)
		{
			string field = "Description";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnLimitBySite(bool includeTableName=false)
		{
			string field = "Limit_By_Site";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnLimitByOrganization(bool includeTableName=false)
		{
			string field = "Limit_By_Organization";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnLimitBySubscriberType(bool includeTableName=false)
		{
			string field = "Limit_By_Subscriber_Type";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnPackageType(bool includeTableName=false)
		{
			string field = "Package_Type";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnPackageAction(bool includeTableName=false)
		{
			string field = "Package_Action";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnSiteGUID(bool includeTableName=false)
		{
			string field = "SiteGUID";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnOrganizationGUID(bool includeTableName=false)
		{
			string field = "OrganizationGUID";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnIsPrivate(bool includeTableName=false)
		{
			string field = "Is_Private";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnPackageCategoryGUID(bool includeTableName=false)
		{
			string field = "PackageCategoryGUID";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnSortOrder(bool includeTableName=false)
		{
			string field = "SortOrder";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnQuantityToCreate(bool includeTableName=false)
		{
			string field = "Quantity_To_Create";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnTotalOneTimeCost(bool includeTableName=false)
		{
			string field = "Total_One_Time_Cost";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
		public string FnTotalRecurringCost(bool includeTableName=false)
		{
			string field = "Total_Recurring_Cost";
			if(includeTableName)
			{
				field = "PackageOrderSelectionList."+field;
			}
			return field;
		}
	}

    /// <summary>
    /// Serializable lets instances pass through .NET serialization. TableOrView and TableName both
    /// carry the view name and must change together with SchemaDef if the view is renamed.
    /// </summary>
    [Serializable]
	[TableOrView("PackageOrderSelectionList")]
	[TableName("PackageOrderSelectionList")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column( "GUID" )]
		public Guid GUID {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Name")]
        [Unique.Lib.NPoco.Column( "Package_Name" )]
		public string PackageName {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Description")]
        [Unique.Lib.NPoco.Column( "Description" )]
		public string Description {get;set;}
        /// <summary>
        /// The three limit flags and IsPrivate are plain bool, so an unset flag reads false and
        /// there is no separate state for a missing value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Limit_By_Site")]
        [Unique.Lib.NPoco.Column( "Limit_By_Site" )]
		public bool LimitBySite {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Limit_By_Organization")]
        [Unique.Lib.NPoco.Column( "Limit_By_Organization" )]
		public bool LimitByOrganization {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Limit_By_Subscriber_Type")]
        [Unique.Lib.NPoco.Column( "Limit_By_Subscriber_Type" )]
		public byte LimitBySubscriberType {get;set;}
        /// <summary>
        /// PackageType and PackageAction are raw byte codes; no enum or check in this class limits
        /// them beyond the byte range of 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Type")]
        [Unique.Lib.NPoco.Column( "Package_Type" )]
		public byte PackageType {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Action")]
        [Unique.Lib.NPoco.Column( "Package_Action" )]
		public byte PackageAction {get;set;}
        /// <summary>
        /// SiteGUID, OrganizationGUID and PackageCategoryGUID are nullable, so a package can lack
        /// any of these links; check HasValue before reading the Guid.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Unique.Lib.NPoco.Column( "SiteGUID" )]
		public Guid? SiteGUID {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
        [Unique.Lib.NPoco.Column( "OrganizationGUID" )]
		public Guid? OrganizationGUID {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Private")]
        [Unique.Lib.NPoco.Column( "Is_Private" )]
		public bool IsPrivate {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PackageCategoryGUID")]
        [Unique.Lib.NPoco.Column( "PackageCategoryGUID" )]
		public Guid? PackageCategoryGUID {get;set;}
        /// <summary>
        /// SortOrder is int? and may be null. In C#, lifted comparisons such as null &lt; 5 and
        /// null &gt; 5 both return false, so sorting code needs explicit handling for null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SortOrder")]
        [Unique.Lib.NPoco.Column( "SortOrder" )]
		public int? SortOrder {get;set;}
        /// <summary>
        /// QuantityToCreate is a non-nullable int that is 0 on a new instance, while the two totals
        /// after it are nullable decimals that can stay null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Quantity_To_Create")]
        [Unique.Lib.NPoco.Column( "Quantity_To_Create" )]
		public int QuantityToCreate {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_One_Time_Cost")]
        [Unique.Lib.NPoco.Column( "Total_One_Time_Cost" )]
		public decimal? TotalOneTimeCost {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Recurring_Cost")]
        [Unique.Lib.NPoco.Column( "Total_Recurring_Cost" )]
		public decimal? TotalRecurringCost {get;set;}
		
		/// <summary>
		/// Copy is a shallow MemberwiseClone. All properties are value types, nullable value types
		/// or strings, so changing the copy leaves the original untouched.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
