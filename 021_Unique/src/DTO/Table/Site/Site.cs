/*
 * Maps the Site table in the same way as the other table files. SchemaDef lists the table name and
 * seventeen column names, and SchemaName returns each one bare or table-qualified. DTOBasic holds
 * one row, Compare checks two rows field by field, and Query ties the row type to SchemaName.
 * Several database columns use underscores, such as Site_Level and Round_to_Next_Period, while the
 * properties and Fn methods drop them. So the attribute strings and constants, not the property
 * names, decide which column a value belongs to.
 */
namespace Unique.DTO.Table.Site
{
	using System;
	using System.Linq.Expressions;
	using System.Data.SqlClient;
	
	using Unique.Utilities.DTO.Reflection;
	
	/// <summary>
	/// The values are const and are inlined into compiled callers, so editing one needs dependent
	/// assemblies rebuilt.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = @"Site";
		public const string FdGUID = @"GUID";
		public const string FdParentGUID = @"ParentGUID";
		public const string FdSiteLevel = @"Site_Level";
		public const string FdSiteCode = @"Site_Code";
		/// <summary>
		/// This shares its text with TableOrViewName, so a qualified reference reads "Site.Site".
		/// </summary>
		public const string FdSite = @"Site";
		public const string FdResourceManagerGUID = @"ResourceManagerGUID";
		public const string FdSiteDescription = @"Site_Description";
		public const string FdCommandingOfficerGUID = @"CommandingOfficerGUID";
		public const string FdHideSiteInPortal = @"Hide_Site_In_Portal";
		public const string FdCallPricingGroup = @"Call_Pricing_Group";
		public const string FdSite911Prefix = @"Site_911_Prefix";
		public const string FdUnitValue = @"Unit_Value";
		public const string FdBillingInterval = @"Billing_Interval";
		public const string FdRoundFirstPeriod = @"Round_First_Period";
		public const string FdRoundtoNextPeriod = @"Round_to_Next_Period";
		public const string FdRax = @"Rax";
		public const string FdCxgrp = @"Cxgrp";
	}
	
	/// <summary>
	/// The class holds no state, so one instance can serve any number of callers. Each Fn method
	/// returns its constant, or with includeTableName set, the table name, a dot and the constant.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnParentGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdParentGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// This returns the underscore spelling, not the property name SiteLevel: FnSiteLevel()
		/// gives "Site_Level" and FnSiteLevel(true) gives "Site.Site_Level".
		/// </summary>
		public string FnSiteLevel(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSiteLevel;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnSiteCode(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSiteCode;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnSite(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSite;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnResourceManagerGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdResourceManagerGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnSiteDescription(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSiteDescription;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnCommandingOfficerGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdCommandingOfficerGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnHideSiteInPortal(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdHideSiteInPortal;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnCallPricingGroup(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdCallPricingGroup;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnSite911Prefix(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSite911Prefix;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnUnitValue(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdUnitValue;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnBillingInterval(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBillingInterval;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnRoundFirstPeriod(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdRoundFirstPeriod;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnRoundtoNextPeriod(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdRoundtoNextPeriod;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnRax(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdRax;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnCxgrp(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdCxgrp;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
	}
	
	/// <summary>
	/// Each property is bound to its column only through its two Column attributes, whose strings
	/// must match SchemaDef. The property names themselves drop the underscores the columns use, so
	/// they cannot stand in for column names.
	/// </summary>
	[Serializable()]
	[TableOrView(@"Site")]
	[Lib.NPoco.TableName(@"Site")]
	[Lib.NPoco.PrimaryKey(@"GUID")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		[PrimaryKey()]
		[Column(@"GUID")]
		[Lib.NPoco.Column(@"GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// ParentGUID, ResourceManagerGUID, CommandingOfficerGUID and CallPricingGroup are Guid?,
		/// so a missing value is held as null rather than Guid.Empty.
		/// </summary>
		[Column(@"ParentGUID")]
		[Lib.NPoco.Column(@"ParentGUID")]
		public Guid? ParentGUID { get; set; }
		
		[Column(@"Site_Level")]
		[Lib.NPoco.Column(@"Site_Level")]
		public byte SiteLevel { get; set; }
		
		[Column(@"Site_Code")]
		[Lib.NPoco.Column(@"Site_Code")]
		public string SiteCode { get; set; }
		
		[Column(@"Site")]
		[Lib.NPoco.Column(@"Site")]
		public string Site { get; set; }
		
		[Column(@"ResourceManagerGUID")]
		[Lib.NPoco.Column(@"ResourceManagerGUID")]
		public Guid? ResourceManagerGUID { get; set; }
		
		[Column(@"Site_Description")]
		[Lib.NPoco.Column(@"Site_Description")]
		public string SiteDescription { get; set; }
		
		[Column(@"CommandingOfficerGUID")]
		[Lib.NPoco.Column(@"CommandingOfficerGUID")]
		public Guid? CommandingOfficerGUID { get; set; }
		
		[Column(@"Hide_Site_In_Portal")]
		[Lib.NPoco.Column(@"Hide_Site_In_Portal")]
		public bool HideSiteInPortal { get; set; }
		
		[Column(@"Call_Pricing_Group")]
		[Lib.NPoco.Column(@"Call_Pricing_Group")]
		public Guid? CallPricingGroup { get; set; }
		
		[Column(@"Site_911_Prefix")]
		[Lib.NPoco.Column(@"Site_911_Prefix")]
		public string Site911Prefix { get; set; }
		
		/// <summary>
		/// UnitValue and BillingInterval are not nullable, so a new DTOBasic holds 0 in both until
		/// they are set. BillingInterval is a byte and only fits 0 to 255.
		/// </summary>
		[Column(@"Unit_Value")]
		[Lib.NPoco.Column(@"Unit_Value")]
		public int UnitValue { get; set; }
		
		[Column(@"Billing_Interval")]
		[Lib.NPoco.Column(@"Billing_Interval")]
		public byte BillingInterval { get; set; }
		
		[Column(@"Round_First_Period")]
		[Lib.NPoco.Column(@"Round_First_Period")]
		public bool RoundFirstPeriod { get; set; }
		
		[Column(@"Round_to_Next_Period")]
		[Lib.NPoco.Column(@"Round_to_Next_Period")]
		public bool RoundtoNextPeriod { get; set; }
		
		/// <summary>
		/// Rax is the only nullable int here. Null and 0 are distinct values, and Compare treats
		/// them as different.
		/// </summary>
		[Column(@"Rax")]
		[Lib.NPoco.Column(@"Rax")]
		public int? Rax { get; set; }
		
		[Column(@"Cxgrp")]
		[Lib.NPoco.Column(@"Cxgrp")]
		public string Cxgrp { get; set; }
		
		/// <summary>
		/// Shallow copy via MemberwiseClone. All fields are value types, nullable value types or
		/// immutable strings, so assigning a property on the copy never changes the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Nullable fields compare with lifted !=, so two nulls match but a null against a
			// value does not. Strings compare ordinally and case-sensitively, so "ab" and "AB"
			// differ. If either argument is null, the first read throws NullReferenceException.
			if (first.GUID != second.GUID)
				return false;
			else if (first.ParentGUID != second.ParentGUID)
				return false;
			else if (first.SiteLevel != second.SiteLevel)
				return false;
			else if (first.SiteCode != second.SiteCode)
				return false;
			else if (first.Site != second.Site)
				return false;
			else if (first.ResourceManagerGUID != second.ResourceManagerGUID)
				return false;
			else if (first.SiteDescription != second.SiteDescription)
				return false;
			else if (first.CommandingOfficerGUID != second.CommandingOfficerGUID)
				return false;
			else if (first.HideSiteInPortal != second.HideSiteInPortal)
				return false;
			else if (first.CallPricingGroup != second.CallPricingGroup)
				return false;
			else if (first.Site911Prefix != second.Site911Prefix)
				return false;
			else if (first.UnitValue != second.UnitValue)
				return false;
			else if (first.BillingInterval != second.BillingInterval)
				return false;
			else if (first.RoundFirstPeriod != second.RoundFirstPeriod)
				return false;
			else if (first.RoundtoNextPeriod != second.RoundtoNextPeriod)
				return false;
			else if (first.Rax != second.Rax)
				return false;
			else if (first.Cxgrp != second.Cxgrp)
				return false;
			else
				return true;
		}
	}

	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Returns a new helper on every call, typed by this file's DTOBasic and SchemaName.
		/// </summary>
		public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
