using System;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.View.EquipmentServiceSummaryListDynamic
{
	/// <summary>
	/// This has the same column set as EquipmentServiceSummaryList; only the view name differs. A
	/// column change in one view usually has to be repeated in both files.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "EquipmentServiceSummaryListDynamic";	// Table or view name
		public const string FdGUID = "GUID";// GUID         uniqueidentifier
		public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";// EquipmentServiceItemGUID uniqueidentifier
		public const string FdEquipmentName = "Equipment_Name";// Equipment_Name  nvarchar
		public const string FdSite = "Site";// Site          nvarchar
		public const string FdIsServiceType = "Is_Service_Type";// Is_Service_Type   bit
		public const string FdInventoryPolicy = "Inventory_Policy";// Inventory_Policy  tinyint
		/// <summary>
		/// The four totals map to decimal? on DTOBasic. In C#, null plus a value is null, so
		/// (decimal?)null + 5m gives null, not 5. Summing these needs an explicit choice for null,
		/// such as GetValueOrDefault().
		/// </summary>
		public const string FdTotalQuantityAvailable = "Total_Quantity_Available";// Total_Quantity_Available decimal
		public const string FdTotalUsed = "Total_Used";// Total_Used      decimal
		public const string FdTotalOneTimeCost = "Total_One_Time_Cost";// Total_One_Time_Cost decimal
		public const string FdTotalRecurringCost = "Total_Recurring_Cost";// Total_Recurring_Cost decimal
	}


	//Insure that public class is the correct TableNAme Field, pay particular attenti	on to uppercase
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "EquipmentServiceSummaryListDynamic";
		}

		/// <summary>
		/// With includeTableName set, "GUID" becomes "EquipmentServiceSummaryListDynamic.GUID".
		/// Prefer the SchemaDef consts where a compile-time constant is required, such as in
		/// attributes or switch cases.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "GUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		public string FnEquipmentServiceItemGUID(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "EquipmentServiceItemGUID";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		public string FnEquipmentName(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Equipment_Name";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		public string FnSite(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Site";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		public string FnIsServiceType(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Is_Service_Type";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		public string FnInventoryPolicy(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Inventory_Policy";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		public string FnTotalQuantityAvailable(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Total_Quantity_Available";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		/// <summary>
		/// FnTotalUsed(true) gives "EquipmentServiceSummaryListDynamic.Total_Used". The underscore
		/// stays even though the method name drops it.
		/// </summary>
		public string FnTotalUsed(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Total_Used";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		public string FnTotalOneTimeCost(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Total_One_Time_Cost";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

		public string FnTotalRecurringCost(bool includeTableName = false)
		{
			//and these functions return the full field name for each FIELD
			string fName = "Total_Recurring_Cost";
			if (includeTableName)
			{
				//return table name with the function
				fName = "EquipmentServiceSummaryListDynamic." + fName;
			}
			return fName;
		}

	}

	/// <summary>
	/// ExplicitColumns means only properties with NPoco's Column attribute are mapped. Both Column
	/// attributes on each property must carry the same name as SchemaDef.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("EquipmentServiceSummaryListDynamic")]
	[Unique.Lib.NPoco.TableName("EquipmentServiceSummaryListDynamic")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Lib.NPoco.Column("GUID"), Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }
		/// <summary>
		/// EquipmentServiceItemGUID is nullable while GUID is not, so a row can have no item
		/// reference.
		/// </summary>
		[Unique.Lib.NPoco.Column("EquipmentServiceItemGUID"), Unique.Utilities.DTO.Reflection.Column("EquipmentServiceItemGUID")]
		public Guid? EquipmentServiceItemGUID { get; set; }
		[Unique.Lib.NPoco.Column("Equipment_Name"), Unique.Utilities.DTO.Reflection.Column("Equipment_Name")]
		public string EquipmentName { get; set; }
		[Unique.Lib.NPoco.Column("Site"), Unique.Utilities.DTO.Reflection.Column("Site")]
		public string Site { get; set; }
		[Unique.Lib.NPoco.Column("Is_Service_Type"), Unique.Utilities.DTO.Reflection.Column("Is_Service_Type")]
		public bool IsServiceType { get; set; }
		/// <summary>
		/// Inventory_Policy is tinyint, so values run 0 to 255, matching byte.
		/// </summary>
		[Unique.Lib.NPoco.Column("Inventory_Policy"), Unique.Utilities.DTO.Reflection.Column("Inventory_Policy")]
		public byte InventoryPolicy { get; set; }
		[Unique.Lib.NPoco.Column("Total_Quantity_Available"), Unique.Utilities.DTO.Reflection.Column("Total_Quantity_Available")]
		public decimal? TotalQuantityAvailable { get; set; }
		[Unique.Lib.NPoco.Column("Total_Used"), Unique.Utilities.DTO.Reflection.Column("Total_Used")]
		public decimal? TotalUsed { get; set; }
		[Unique.Lib.NPoco.Column("Total_One_Time_Cost"), Unique.Utilities.DTO.Reflection.Column("Total_One_Time_Cost")]
		public decimal? TotalOneTimeCost { get; set; }
		[Unique.Lib.NPoco.Column("Total_Recurring_Cost"), Unique.Utilities.DTO.Reflection.Column("Total_Recurring_Cost")]
		public decimal? TotalRecurringCost { get; set; }

		/// <summary>
		/// Members are value types, nullable value types or strings, so this shallow copy is
		/// independent of the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// The body is empty; all query behaviour comes from CommonQuery over this DTOBasic.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}
