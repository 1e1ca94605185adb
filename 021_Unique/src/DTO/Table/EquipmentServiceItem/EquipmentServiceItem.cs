/*
 * Describes the EquipmentServiceItem table three ways and binds it to one row type. SchemaDef
 * holds the table and column names as compile-time constants. SchemaName returns the same names
 * from instance methods, optionally prefixed with the table name. DTOBasic maps each column to a
 * property through both the Unique.Utilities reflection attributes and the NPoco attributes.
 * Compare.IsMatch checks two rows field by field, and Query.GetHelper pairs DTOBasic with
 * SchemaName in an InstanceTableQuery. Each column name is written out separately in SchemaDef, in
 * SchemaName and in the attributes, so renaming a column means changing it in all three places.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.EquipmentServiceItem
{
	#region Schema
	/// <summary>
	/// Const values are inlined into callers at compile time, so a changed value reaches other
	/// assemblies only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This is the same literal as SchemaName.TableOrViewName() and the TableOrView and
		/// TableName attributes on DTOBasic; all of them must change together.
		/// </summary>
		public const string TableOrViewName = "EquipmentServiceItem";
		
		public const string FdGUID = "GUID";
		public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";
		public const string FdEquipmentorServiceID = "Equipment_or_Service_ID";
		public const string FdPropertyIdentifier = "Property_Identifier";
		public const string FdWarehouseGUID = "WarehouseGUID";
		public const string FdVendorGUID = "VendorGUID";
		public const string FdSerialNumber = "Serial_Number";
		public const string FdPurchaseOrderNumber = "Purchase_Order_Number";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdItemStatus = "Item_Status";
		public const string FdTotalQuantityAvailable = "Total_Quantity_Available";
		public const string FdRack = "Rack";
		public const string FdShelf = "Shelf";
		public const string FdBin = "Bin";
		public const string FdItemInformation1 = "Item_Information_1";
		public const string FdItemInformation2 = "Item_Information_2";
		public const string FdItemInformation3 = "Item_Information_3";
		public const string FdItemInformation4 = "Item_Information_4";
	}

	/// <summary>
	/// Holds no state, so any instance gives the same results. It is the second type argument of
	/// InstanceTableQuery in Query.GetHelper.
	/// </summary>
	public class SchemaName 
	
	{
		public string TableOrViewName() {return "EquipmentServiceItem";}
		/// <summary>
		/// Each Fn method starts from the bare column name. When includeTableName is true, it
		/// prefixes "EquipmentServiceItem." with no quoting or brackets. For example,
		/// FnSerialNumber(true) returns "EquipmentServiceItem.Serial_Number" and FnSerialNumber()
		/// returns "Serial_Number".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var name = "GUID";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnEquipmentServiceMainGUID(bool includeTableName = false)
		{
			var name = "EquipmentServiceMainGUID";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnEquipmentorServiceID(bool includeTableName = false)
		{
			var name = "Equipment_or_Service_ID";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnPropertyIdentifier(bool includeTableName = false)
		{
			var name = "Property_Identifier";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnWarehouseGUID(bool includeTableName = false)
		{
			var name = "WarehouseGUID";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnVendorGUID(bool includeTableName = false)
		{
			var name = "VendorGUID";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnSerialNumber(bool includeTableName = false)
		{
			var name = "Serial_Number";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnPurchaseOrderNumber(bool includeTableName = false)
		{
			var name = "Purchase_Order_Number";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			var name = "SiteGUID";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnItemStatus(bool includeTableName = false)
		{
			var name = "Item_Status";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnTotalQuantityAvailable(bool includeTableName = false)
		{
			var name = "Total_Quantity_Available";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnRack(bool includeTableName = false)
		{
			var name = "Rack";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnShelf(bool includeTableName = false)
		{
			var name = "Shelf";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnBin(bool includeTableName = false)
		{
			var name = "Bin";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnItemInformation1(bool includeTableName = false)
		{
			var name = "Item_Information_1";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnItemInformation2(bool includeTableName = false)
		{
			var name = "Item_Information_2";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		public string FnItemInformation3(bool includeTableName = false)
		{
			var name = "Item_Information_3";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
		/// <summary>
		/// The Fn methods follow the column order of SchemaDef, ending with the four
		/// Item_Information columns.
		/// </summary>
		public string FnItemInformation4(bool includeTableName = false)
		{
			var name = "Item_Information_4";
			if(includeTableName)
				name = "EquipmentServiceItem." + name;
			return name;
		}
	}
	#endregion
	#region Class Definition
	/*
	 	Schema for EquipmentServiceItem
		
			  <GUID />
			, <EquipmentServiceMainGUID />
			, <Equipment_or_Service_ID />
			, <Property_Identifier />
			, <WarehouseGUID />
			, <VendorGUID />
			, <Serial_Number />
			, <Purchase_Order_Number />
			, <SiteGUID />
			, <Item_Status />
			, <Total_Quantity_Available />
			, <Rack />
			, <Shelf />
			, <Bin />
			, <Item_Information_1 />
			, <Item_Information_2 />
			, <Item_Information_3 />
			, <Item_Information_4 />
	 */
	#endregion
	
	[Serializable]
	[TableOrView("EquipmentServiceItem")]
	[TableName("EquipmentServiceItem")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{ 

		#region Properties
		
		/// <summary>
		/// GUID is the primary key for both the reflection attribute and the NPoco class attribute.
		/// With ExplicitColumns, only properties that carry a Column attribute are mapped.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID		{get; set;}
		
		/// <summary>
		/// Non-nullable, so an unset value is Guid.Empty rather than null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("EquipmentServiceMainGUID")]
		[Unique.Lib.NPoco.Column("EquipmentServiceMainGUID")]
		public Guid EquipmentServiceMainGUID		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_or_Service_ID")]
		[Unique.Lib.NPoco.Column("Equipment_or_Service_ID")]
		public String EquipmentorServiceID		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Property_Identifier")]
		[Unique.Lib.NPoco.Column("Property_Identifier")]
		public String PropertyIdentifier		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("WarehouseGUID")]
		[Unique.Lib.NPoco.Column("WarehouseGUID")]
		public Guid? WarehouseGUID		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorGUID")]
		[Unique.Lib.NPoco.Column("VendorGUID")]
		public Guid? VendorGUID		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Serial_Number")]
		[Unique.Lib.NPoco.Column("Serial_Number")]
		public String SerialNumber		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Purchase_Order_Number")]
		[Unique.Lib.NPoco.Column("Purchase_Order_Number")]
		public String PurchaseOrderNumber		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID		{get; set;}
		
		/// <summary>
		/// Non-nullable byte, so a new instance holds 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Status")]
		[Unique.Lib.NPoco.Column("Item_Status")]
		public Byte ItemStatus		{get; set;}
		
		/// <summary>
		/// Nullable decimal, so a new instance holds null, not zero.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Quantity_Available")]
		[Unique.Lib.NPoco.Column("Total_Quantity_Available")]
		public Decimal? TotalQuantityAvailable		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Rack")]
		[Unique.Lib.NPoco.Column("Rack")]
		public String Rack		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Shelf")]
		[Unique.Lib.NPoco.Column("Shelf")]
		public String Shelf		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bin")]
		[Unique.Lib.NPoco.Column("Bin")]
		public String Bin		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Information_1")]
		[Unique.Lib.NPoco.Column("Item_Information_1")]
		public String ItemInformation1		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Information_2")]
		[Unique.Lib.NPoco.Column("Item_Information_2")]
		public String ItemInformation2		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Information_3")]
		[Unique.Lib.NPoco.Column("Item_Information_3")]
		public String ItemInformation3		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Information_4")]
		[Unique.Lib.NPoco.Column("Item_Information_4")]
		public String ItemInformation4		{get; set;}
		#endregion
		#region ShallowCopy
		//http://msdn.microsoft.com/en-us/library/system.object.memberwiseclone.aspx
		public DTOBasic Copy() 
		{
			// Shallow copy. Every property is a value type or a string, so setting a property on
			// the copy does not change the original.
			return (DTOBasic) this.MemberwiseClone();
		}
		#endregion
		
	}

	#region Compare
	public class Compare
	{
		/// <summary>
		/// Stops at the first field that differs and returns true only when all eighteen fields
		/// match. A null argument throws NullReferenceException on the first comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID					!= second.GUID) return false;
			if (first.EquipmentServiceMainGUID				!= second.EquipmentServiceMainGUID) return false;
			// String inequality is ordinal and case-sensitive, so null and "" are different.
			if (first.EquipmentorServiceID				!= second.EquipmentorServiceID) return false;
			if (first.PropertyIdentifier				!= second.PropertyIdentifier) return false;
			// Lifted Guid? comparison: two nulls match, but null against Guid.Empty does not.
			if (first.WarehouseGUID				!= second.WarehouseGUID) return false;
			if (first.VendorGUID				!= second.VendorGUID) return false;
			if (first.SerialNumber				!= second.SerialNumber) return false;
			if (first.PurchaseOrderNumber				!= second.PurchaseOrderNumber) return false;
			if (first.SiteGUID				!= second.SiteGUID) return false;
			// ItemStatus is a non-nullable byte and is compared directly, without a cast.
			if (first.ItemStatus				!= second.ItemStatus) return false;
			// Decimal equality is by value, so 1.0m and 1.00m match even though their scale
			// differs. Null against 0 does not match.
			if (first.TotalQuantityAvailable				!= second.TotalQuantityAvailable) return false;
			if (first.Rack				!= second.Rack) return false;
			if (first.Shelf				!= second.Shelf) return false;
			if (first.Bin				!= second.Bin) return false;
			if (first.ItemInformation1				!= second.ItemInformation1) return false;
			if (first.ItemInformation2				!= second.ItemInformation2) return false;
			if (first.ItemInformation3				!= second.ItemInformation3) return false;
			if (first.ItemInformation4				!= second.ItemInformation4) return false;
			return true;
		}
	}
	#endregion
	#region Query
	/// <summary>
	/// Query adds only GetHelper; its other members come from CommonTableQuery&lt;DTOBasic&gt;.
	/// </summary>
	public class Query: CommonTableQuery<DTOBasic>
	{
		#region Use Instance Helper
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Builds a new helper on every call.
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
		#endregion
	}
	#endregion
}
