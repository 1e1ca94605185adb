/*
 * Describes the EquipmentAndServicesBelowLowSafetyStock view for data access. SchemaDef fixes the
 * view name and eleven column names as constants, and SchemaName returns each name bare or
 * prefixed with the view name. DTOBasic maps one row onto typed properties whose NPoco and
 * reflection column attributes both read those constants. Query binds CommonQuery to that row
 * type. The column set, the property types and the helper methods are the same as in the
 * EquipmentAndServicesBelowMediumSafetyStock namespace; only the view name differs.
 */
namespace Unique.DTO.View.EquipmentAndServicesBelowLowSafetyStock
{
	using System;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using NPoco = Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;

    public class SchemaDef
    {

        #region Table Detail

		public const String TableOrViewName = "EquipmentAndServicesBelowLowSafetyStock";

		#endregion // Table Detail

        #region Column Name

		public const String FdGUID = "GUID";
		/// <summary>
		/// Equipment_or_Service_Name and Equipment_Or_Service_Type differ in the case of "or". Each
		/// constant must match its view column exactly as written.
		/// </summary>
		public const String FdEquipmentorServiceName = "Equipment_or_Service_Name";
		public const String FdPartName = "Part_Name";
		public const String FdWarehouseName = "Warehouse_Name";
		public const String FdSite = "Site";
		/// <summary>
		/// Site is mapped as a string and SiteGUID as a nullable Guid.
		/// </summary>
		public const String FdSiteGUID = "SiteGUID";
		/// <summary>
		/// The two stock levels and the available quantity are all mapped as nullable decimals, so
		/// fractional quantities and missing values both come through.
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
		/// An instance method over a constant; it reads no state of the SchemaName object.
		/// </summary>
		public String TableOrViewName() {	return  SchemaDef.TableOrViewName;}

		#endregion // Table Detail

        #region Column Name

		/// <summary>
		/// FnGUID(true) returns "EquipmentAndServicesBelowLowSafetyStock.GUID" and FnGUID() returns
		/// "GUID". The other Fn methods differ only in the constant they read.
		/// </summary>
		public String FnGUID(Boolean includeTableName = false)
		{
			String fieldName = SchemaDef.FdGUID;
			// The view name and the column are joined by one dot, with no quoting.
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
    /// Marked Serializable and mapped to the view by both table attributes. ExplicitColumns limits
    /// NPoco to the properties with its column attribute. The class also declares GUIDField next to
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
		/// Nullable, so a row with no site identifier maps to null.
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
		/// All three quantity properties are Decimal?, so comparisons against either level must
		/// handle null. In C#, a lifted comparison such as null &lt; 5m yields false.
		/// </summary>
		[Column(SchemaDef.FdTotalQuantityAvailable)]
		[NPoco.Column(SchemaDef.FdTotalQuantityAvailable)]
		public Decimal? TotalQuantityAvailable { get; set; }
		#endregion

		#region Is_Service_Type

		/// <summary>
		/// Non-nullable, so an instance not loaded from a row reads false.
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
            // Shallow copy. The Guids, decimals and Boolean are copied by value and the strings
            // are immutable, so the copy can be changed without touching the original.
            return (DTOBasic)this.MemberwiseClone();
        }
	}

	/// <summary>
	/// Adds nothing to CommonQuery beyond fixing DTOBasic as the row type.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
