/*
 * Describes the PackageItemDetailList view, whose rows pair a GUID with Category, Name, Type, a
 * Quantity and two cost figures. SchemaDef and SchemaName supply column names for query text,
 * DTOBasic is filled through the column attributes on its properties, and Query specializes
 * CommonQuery on that type. Copy lets a caller take an independent snapshot of a row before
 * changing it.
 */
using System;
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PackageItemDetailList
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PackageItemDetailList";
		public const string FdGUID = "GUID";
		public const string FdCategory = "Category";
		public const string FdName = "Name";
		public const string FdQuantity = "Quantity";
		/// <summary>
		/// One_Time_Cost and Recurring_Cost are spelled with underscores in the database, while the
		/// matching DTOBasic properties are OneTimeCost and RecurringCost.
		/// </summary>
		public const string FdOneTimeCost = "One_Time_Cost";
		public const string FdRecurringCost = "Recurring_Cost";
		public const string FdType = "Type";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PackageItemDetailList";
		}

		public string FnGUID(bool includeTableName=false)
		{
			string field = "GUID";
			if(includeTableName)
			{
				field = "PackageItemDetailList."+field;
			}
			return field;
		}
		public string FnCategory(bool includeTableName=false)
		{
			string field = "Category";
			if(includeTableName)
			{
				field = "PackageItemDetailList."+field;
			}
			return field;
		}
		public string FnName(bool includeTableName=false)
		{
			string field = "Name";
			if(includeTableName)
			{
				field = "PackageItemDetailList."+field;
			}
			return field;
		}
		public string FnQuantity(bool includeTableName=false)
		{
			string field = "Quantity";
			if(includeTableName)
			{
				field = "PackageItemDetailList."+field;
			}
			return field;
		}
		public string FnOneTimeCost(bool includeTableName=false)
		{
			string field = "One_Time_Cost";
			if(includeTableName)
			{
				field = "PackageItemDetailList."+field;
			}
			return field;
		}
		public string FnRecurringCost(bool includeTableName=false)
		{
			string field = "Recurring_Cost";
			if(includeTableName)
			{
				field = "PackageItemDetailList."+field;
			}
			return field;
		}
		public string FnType(bool includeTableName=false)
		{
			string field = "Type";
			if(includeTableName)
			{
				field = "PackageItemDetailList."+field;
			}
			return field;
		}
	}

    [Serializable]
	[TableOrView("PackageItemDetailList")]
	[TableName("PackageItemDetailList")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column( "GUID" )]
		public Guid GUID {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Category")]
        [Unique.Lib.NPoco.Column( "Category" )]
		public string Category {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Name")]
        [Unique.Lib.NPoco.Column( "Name" )]
		public string Name {get;set;}
        /// <summary>
        /// Quantity and both costs are nullable decimals, so a missing value stays distinct from 0.
        /// A caller totalling cost must choose how null counts, because with C# lifted operators 3
        /// * null gives null rather than 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Quantity")]
        [Unique.Lib.NPoco.Column( "Quantity" )]
		public decimal? Quantity {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("One_Time_Cost")]
        [Unique.Lib.NPoco.Column( "One_Time_Cost" )]
		public decimal? OneTimeCost {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recurring_Cost")]
        [Unique.Lib.NPoco.Column( "Recurring_Cost" )]
		public decimal? RecurringCost {get;set;}
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Type")]
        [Unique.Lib.NPoco.Column( "Type" )]
		public string Type {get;set;}
		
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
