/*
 * Describes the EquipmentAndServicesBelowMediumSafetyStock view through three cooperating types.
 * SchemaDef holds the view name and eleven column names as constants, and SchemaName returns each
 * name alone or qualified by the view name. DTOBasic maps a row onto typed properties whose NPoco
 * and reflection column attributes both use those constants, so one change in SchemaDef reaches
 * both mappings and the name methods. Its columns and types are the same as those of the
 * EquipmentAndServicesBelowLowSafetyStock namespace; only the view name differs.
 */
namespace Unique.DTO.View.EquipmentAndServicesBelowMediumSafetyStock
{
	using System;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using NPoco = Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;

    public class SchemaDef
    {

        #region Table Detail

		public const String TableOrViewName = "EquipmentAndServicesBelowMediumSafetyStock";

		#endregion // Table Detail

        #region Column Name

		public const String FdGUID = "GUID";
		/// <summary>
		/// The "or" here is lower-case while Equipment_Or_Service_Type uses "Or". The constants
		/// must keep each view column's exact spelling.
		/// </summary>
		public const String FdEquipmentorServiceName = "Equipment_or_Service_Name";
		public const String FdPartName = "Part_Name";
		public const String FdWarehouseName = "Warehouse_Name";
		public const String FdSite = "Site";
		/// <summary>
		/// SiteGUID sits beside the text Site column and is mapped as a nullable Guid.
		/// </summary>
		public const String FdSiteGUID = "SiteGUID";
		/// <summary>
		/// Both safety stock levels and Total_Quantity_Available map to Decimal? properties, which
		/// allows fractional amounts and nulls.
		/// </summary>
		public const String FdMediumSafetyStockLevel = "Medium_Safety_Stock_Level";
		public const String FdLowSafetyStockLevel = "Low_Safety_Stock_Level";
		public const String FdTotalQuantityAvailable = "Total_Quantity_Available";
		public const String FdIsServiceType = "Is_Service_Type";
		public const String FdEquipmentOrServiceType = "Equipment_Or_Service_Type";
        #endregion // Column Name
    }

    public class SchemaName
    {

        #region Table Detail

		/// <summary>
		/// Returns the constant through an instance method; no field of SchemaName is read.
		/// </summary>
		public String TableOrViewName() {	return  SchemaDef.TableOrViewName;}

		#endregion // Table Detail

        #region Column Name

		/// <summary>
		/// Called with true it gives "EquipmentAndServicesBelowMediumSafetyStock.GUID", and with
		/// the default it gives "GUID". Every Fn method below works the same way on its own
		/// constant.
		/// </summary>
		public String FnGUID(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdGUID;
			// One dot joins the names, and no quoting or brackets are added.
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnEquipmentorServiceName(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdEquipmentorServiceName;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnPartName(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdPartName;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnWarehouseName(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdWarehouseName;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnSite(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdSite;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnSiteGUID(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdSiteGUID;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnMediumSafetyStockLevel(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdMediumSafetyStockLevel;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnLowSafetyStockLevel(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdLowSafetyStockLevel;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnTotalQuantityAvailable(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdTotalQuantityAvailable;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnIsServiceType(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdIsServiceType;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
		public String FnEquipmentOrServiceType(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdEquipmentOrServiceType;
			if (includeTableName)
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			return fieldName;
		}
        #endregion // Column Name
    }

    /// <summary>
    /// Serializable and tied to the view by both table attributes. Under ExplicitColumns, NPoco
    /// maps only properties that carry its column attribute. GUIDField is declared alongside
    /// IDTOBase.
    /// </summary>
    [Serializable]

	[TableOrView(SchemaDef.TableOrViewName)]
	[NPoco.TableName(SchemaDef.TableOrViewName)]
	[NPoco.ExplicitColumns]

	public class DTOBasic : IDTOBase, GUIDField
    {

		#region GUID

		[Column(SchemaDef.FdGUID)]
		[NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }
		#endregion

		#region Equipment_or_Service_Name

		[Column(SchemaDef.FdEquipmentorServiceName)]
		[NPoco.Column(SchemaDef.FdEquipmentorServiceName)]
		public String EquipmentorServiceName { get; set; }
		#endregion

		#region Part_Name

		[Column(SchemaDef.FdPartName)]
		[NPoco.Column(SchemaDef.FdPartName)]
		public String PartName { get; set; }
		#endregion

		#region Warehouse_Name

		[Column(SchemaDef.FdWarehouseName)]
		[NPoco.Column(SchemaDef.FdWarehouseName)]
		public String WarehouseName { get; set; }
		#endregion

		#region Site

		[Column(SchemaDef.FdSite)]
		[NPoco.Column(SchemaDef.FdSite)]
		public String Site { get; set; }
		#endregion

		#region SiteGUID

		/// <summary>
		/// Nullable; a database null for the site identifier arrives as null.
		/// </summary>
		[Column(SchemaDef.FdSiteGUID)]
		[NPoco.Column(SchemaDef.FdSiteGUID)]
		public Guid? SiteGUID { get; set; }
		#endregion

		#region Medium_Safety_Stock_Level

		[Column(SchemaDef.FdMediumSafetyStockLevel)]
		[NPoco.Column(SchemaDef.FdMediumSafetyStockLevel)]
		public Decimal? MediumSafetyStockLevel { get; set; }
		#endregion

		#region Low_Safety_Stock_Level

		[Column(SchemaDef.FdLowSafetyStockLevel)]
		[NPoco.Column(SchemaDef.FdLowSafetyStockLevel)]
		public Decimal? LowSafetyStockLevel { get; set; }
		#endregion

		#region Total_Quantity_Available

		/// <summary>
		/// Like both stock levels, this is Decimal?, so code comparing them must allow for null.
		/// For example, null &lt; 10m evaluates to false in C#.
		/// </summary>
		[Column(SchemaDef.FdTotalQuantityAvailable)]
		[NPoco.Column(SchemaDef.FdTotalQuantityAvailable)]
		public Decimal? TotalQuantityAvailable { get; set; }
		#endregion

		#region Is_Service_Type

		/// <summary>
		/// A plain Boolean; an instance not loaded from a row reads false.
		/// </summary>
		[Column(SchemaDef.FdIsServiceType)]
		[NPoco.Column(SchemaDef.FdIsServiceType)]
		public Boolean IsServiceType { get; set; }
		#endregion

		#region Equipment_Or_Service_Type

		[Column(SchemaDef.FdEquipmentOrServiceType)]
		[NPoco.Column(SchemaDef.FdEquipmentOrServiceType)]
		public String EquipmentOrServiceType { get; set; }
		#endregion

        public DTOBasic Copy()
        {
            // MemberwiseClone gives a shallow copy, which is enough because every property is a
            // value type or an immutable string.
            return (DTOBasic)this.MemberwiseClone();
        }
	}

	/// <summary>
	/// Declares no members; it only fixes DTOBasic as the row type of CommonQuery.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
