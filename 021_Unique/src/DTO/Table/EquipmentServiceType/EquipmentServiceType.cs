/*
 * Describes the Equipment_Service_Type table and binds it to a row type. SchemaDef gives the table
 * and column names as constants. SchemaName returns them from instance methods with an optional
 * table prefix. DTOBasic maps each column to a property through both the reflection and the NPoco
 * attributes. Compare.IsMatch checks two rows field by field, and Query.GetHelper builds an
 * InstanceTableQuery over DTOBasic and SchemaName. The database table name has underscores while
 * the namespace uses EquipmentServiceType, so anything naming the table must use the underscored
 * form.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.EquipmentServiceType
{
	#region Schema
	public class SchemaDef
	{
		/// <summary>
		/// Must match SchemaName.TableOrViewName() and both table attributes on DTOBasic; all three
		/// change together.
		/// </summary>
		public const string TableOrViewName = "Equipment_Service_Type";
		
		public const string FdGUID = "GUID";
		public const string FdEquipmentOrServiceType = "Equipment_Or_Service_Type";
		public const string FdIsServiceType = "Is_Service_Type";
		public const string FdInventoryPolicy = "Inventory_Policy";
		public const string FdAllowCostAdjustment = "Allow_Cost_Adjustment";
		public const string FdReturnPolicy = "Return_Policy";
		public const string FdDefaultZeroCostBillingPolicy = "Default_Zero_Cost_Billing_Policy";
		public const string FdDefaultVendorImportChargeBillingPolicy = "Default_Vendor_Import_Charge_Billing_Policy";
		public const string FdDefaultSystemChargeBillingPolicy = "Default_System_Charge_Billing_Policy";
		public const string FdDefaultTypeOfServiceGUID = "DefaultTypeOfServiceGUID";
		public const string FdDefaultReportCategoryGUID = "DefaultReportCategoryGUID";
	}

	/// <summary>
	/// Holds no state. Every Fn method follows the pattern described on FnGUID, using the prefix
	/// "Equipment_Service_Type.".
	/// </summary>
	public class SchemaName 
	
	{
		public string TableOrViewName() {return "Equipment_Service_Type";}
		/// <summary>
		/// Returns the bare column name, or with includeTableName the qualified name. For example,
		/// FnGUID(true) gives "Equipment_Service_Type.GUID", unquoted.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var name = "GUID";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnEquipmentOrServiceType(bool includeTableName = false)
		{
			var name = "Equipment_Or_Service_Type";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnIsServiceType(bool includeTableName = false)
		{
			var name = "Is_Service_Type";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnInventoryPolicy(bool includeTableName = false)
		{
			var name = "Inventory_Policy";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnAllowCostAdjustment(bool includeTableName = false)
		{
			var name = "Allow_Cost_Adjustment";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnReturnPolicy(bool includeTableName = false)
		{
			var name = "Return_Policy";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnDefaultZeroCostBillingPolicy(bool includeTableName = false)
		{
			var name = "Default_Zero_Cost_Billing_Policy";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		/// <summary>
		/// Example: FnDefaultVendorImportChargeBillingPolicy(true) returns
		/// "Equipment_Service_Type.Default_Vendor_Import_Charge_Billing_Policy".
		/// </summary>
		public string FnDefaultVendorImportChargeBillingPolicy(bool includeTableName = false)
		{
			var name = "Default_Vendor_Import_Charge_Billing_Policy";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnDefaultSystemChargeBillingPolicy(bool includeTableName = false)
		{
			var name = "Default_System_Charge_Billing_Policy";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnDefaultTypeOfServiceGUID(bool includeTableName = false)
		{
			var name = "DefaultTypeOfServiceGUID";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
		public string FnDefaultReportCategoryGUID(bool includeTableName = false)
		{
			var name = "DefaultReportCategoryGUID";
			if(includeTableName)
				name = "Equipment_Service_Type." + name;
			return name;
		}
	}
	#endregion
	#region Class Definition
	/*
	 	Schema for EquipmentServiceType
		
			  <GUID />
			, <Equipment_Or_Service_Type />
			, <Is_Service_Type />
			, <Inventory_Policy />
			, <Allow_Cost_Adjustment />
			, <Return_Policy />
			, <Default_Zero_Cost_Billing_Policy />
			, <Default_Vendor_Import_Charge_Billing_Policy />
			, <Default_System_Charge_Billing_Policy />
			, <DefaultTypeOfServiceGUID />
			, <DefaultReportCategoryGUID />
	 */
	#endregion
	
	[Serializable]
	[TableOrView("Equipment_Service_Type")]
	[TableName("Equipment_Service_Type")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{ 

		#region Properties
		
		/// <summary>
		/// Primary key for both attribute sets. With ExplicitColumns, NPoco maps only properties
		/// that carry a Column attribute.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_Or_Service_Type")]
		[Unique.Lib.NPoco.Column("Equipment_Or_Service_Type")]
		public String EquipmentOrServiceType		{get; set;}
		
		/// <summary>
		/// Boolean columns here are non-nullable, so a new instance holds false.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Service_Type")]
		[Unique.Lib.NPoco.Column("Is_Service_Type")]
		public Boolean IsServiceType		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Inventory_Policy")]
		[Unique.Lib.NPoco.Column("Inventory_Policy")]
		public Byte InventoryPolicy		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Allow_Cost_Adjustment")]
		[Unique.Lib.NPoco.Column("Allow_Cost_Adjustment")]
		public Boolean AllowCostAdjustment		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Return_Policy")]
		[Unique.Lib.NPoco.Column("Return_Policy")]
		public Byte ReturnPolicy		{get; set;}
		
		/// <summary>
		/// The three Default billing policy columns are nullable bytes, while InventoryPolicy and
		/// ReturnPolicy are not. A new instance holds null for the former and 0 for the latter.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Default_Zero_Cost_Billing_Policy")]
		[Unique.Lib.NPoco.Column("Default_Zero_Cost_Billing_Policy")]
		public Byte? DefaultZeroCostBillingPolicy		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Default_Vendor_Import_Charge_Billing_Policy")]
		[Unique.Lib.NPoco.Column("Default_Vendor_Import_Charge_Billing_Policy")]
		public Byte? DefaultVendorImportChargeBillingPolicy		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Default_System_Charge_Billing_Policy")]
		[Unique.Lib.NPoco.Column("Default_System_Charge_Billing_Policy")]
		public Byte? DefaultSystemChargeBillingPolicy		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DefaultTypeOfServiceGUID")]
		[Unique.Lib.NPoco.Column("DefaultTypeOfServiceGUID")]
		public Guid? DefaultTypeOfServiceGUID		{get; set;}
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DefaultReportCategoryGUID")]
		[Unique.Lib.NPoco.Column("DefaultReportCategoryGUID")]
		public Guid? DefaultReportCategoryGUID		{get; set;}
		#endregion
		#region ShallowCopy
		//http://msdn.microsoft.com/en-us/library/system.object.memberwiseclone.aspx
		public DTOBasic Copy() 
		{
			// Shallow copy. All properties are value types or strings, so changing a property on
			// the copy leaves the original unchanged.
			return (DTOBasic) this.MemberwiseClone();
		}
		#endregion
		
	}

	#region Compare
	public class Compare
	{
		/// <summary>
		/// Returns false at the first differing field and true only when all eleven fields match. A
		/// null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID					!= second.GUID) return false;
			// Ordinal, case-sensitive string comparison, so null and "" differ.
			if (first.EquipmentOrServiceType				!= second.EquipmentOrServiceType) return false;
			if (first.IsServiceType				!= second.IsServiceType) return false;
			if (first.InventoryPolicy				!= second.InventoryPolicy) return false;
			if (first.AllowCostAdjustment				!= second.AllowCostAdjustment) return false;
			if (first.ReturnPolicy				!= second.ReturnPolicy) return false;
			// Casting Byte? to int? keeps null, so null against 0 counts as a difference while 3
			// against 3 matches.
			if ((int?)first.DefaultZeroCostBillingPolicy				!= (int?)second.DefaultZeroCostBillingPolicy) return false;
			if ((int?)first.DefaultVendorImportChargeBillingPolicy				!= (int?)second.DefaultVendorImportChargeBillingPolicy) return false;
			if ((int?)first.DefaultSystemChargeBillingPolicy				!= (int?)second.DefaultSystemChargeBillingPolicy) return false;
			// Lifted Guid? comparison: two nulls match, but null against a value does not.
			if (first.DefaultTypeOfServiceGUID				!= second.DefaultTypeOfServiceGUID) return false;
			if (first.DefaultReportCategoryGUID				!= second.DefaultReportCategoryGUID) return false;
			return true;
		}
	}
	#endregion
	#region Query
	public class Query: CommonTableQuery<DTOBasic>
	{
		#region Use Instance Helper
		/// <summary>
		/// Returns a new InstanceTableQuery on each call; no instance is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
		#endregion
	}
	#endregion
}
