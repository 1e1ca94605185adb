/*
 * Describes the PortalTCOOneTimeChargeDetail view. It shares the first six columns of
 * PortalOneTimeChargeDetail, has no BilledHistoryGUID, and adds BillingAccountGUID,
 * SubscriberGUID, Bill_From_Date and Bill_To_Date. SchemaDef holds its ten column names as
 * constants, and SchemaName returns them with an optional view prefix. DTOBasic is the row type,
 * whose properties two attribute sets tie to those columns. Query binds DTOBasic to the
 * CommonQuery base and adds nothing.
 */
#pragma warning disable 1591

namespace Unique.DTO.View.PortalTCOOneTimeChargeDetail
{
	public class SchemaDef
	{
		/// <summary>
		/// Constants are inlined into calling code at compile time, so changing one of these
		/// strings means rebuilding any assembly that uses it.
		/// </summary>
		public const string TableOrViewName = "PortalTCOOneTimeChargeDetail";
		public const string FdItem = "Item";
		public const string FdDescription = "Description";
		public const string FdNumberCircuit = "NumberCircuit";
		public const string FdBuilding = "Building";
		public const string FdItemCost = "ItemCost";
		public const string FdOrderNumber = "OrderNumber";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdBillFromDate = "Bill_From_Date";
		public const string FdBillToDate = "Bill_To_Date";
	}

	public class SchemaName
	{
		public string TableOrViewName() { return "PortalTCOOneTimeChargeDetail";}
		/// <summary>
		/// Like every Fn method in this class, returns "Item", or
		/// "PortalTCOOneTimeChargeDetail.Item" when includeTableName is true; the prefix is always
		/// the view name followed by a dot.
		/// </summary>
		public string FnItem(bool includeTableName = false)
		{
			string fieldname = "Item";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnDescription(bool includeTableName = false)
		{
			string fieldname = "Description";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnNumberCircuit(bool includeTableName = false)
		{
			string fieldname = "NumberCircuit";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnBuilding(bool includeTableName = false)
		{
			string fieldname = "Building";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnItemCost(bool includeTableName = false)
		{
			string fieldname = "ItemCost";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnOrderNumber(bool includeTableName = false)
		{
			string fieldname = "OrderNumber";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string fieldname = "BillingAccountGUID";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fieldname = "SubscriberGUID";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		/// <summary>
		/// FnBillFromDate and FnBillToDate return the names of the two date columns,
		/// "Bill_From_Date" and "Bill_To_Date".
		/// </summary>
		public string FnBillFromDate(bool includeTableName = false)
		{
			string fieldname = "Bill_From_Date";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnBillToDate(bool includeTableName = false)
		{
			string fieldname = "Bill_To_Date";
			if(includeTableName) { fieldname = "PortalTCOOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
	}

	/// <summary>
	/// Each property has the project's ColumnAttribute and the NPoco Column attribute with the same
	/// string, and the view name is likewise given twice. A rename must change these and also
	/// SchemaDef and SchemaName.
	/// </summary>
	[System.SerializableAttribute]
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("PortalTCOOneTimeChargeDetail")]
	[Unique.Lib.NPoco.TableName("PortalTCOOneTimeChargeDetail")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item")]
		[Unique.Lib.NPoco.Column("Item")]
		public System.String Item { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public System.String Description { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberCircuit")]
		[Unique.Lib.NPoco.Column("NumberCircuit")]
		public System.String NumberCircuit { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Building")]
		[Unique.Lib.NPoco.Column("Building")]
		public System.String Building { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ItemCost")]
		[Unique.Lib.NPoco.Column("ItemCost")]
		public System.Decimal ItemCost { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrderNumber")]
		[Unique.Lib.NPoco.Column("OrderNumber")]
		public System.String OrderNumber { get; set; }
		/// <summary>
		/// The two GUID properties and both dates are value types, so they cannot be null and start
		/// at their type defaults on a new object. Only the five string properties can be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public System.Guid BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Guid SubscriberGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bill_From_Date")]
		[Unique.Lib.NPoco.Column("Bill_From_Date")]
		public System.DateTime BillFromDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bill_To_Date")]
		[Unique.Lib.NPoco.Column("Bill_To_Date")]
		public System.DateTime BillToDate { get; set; }

		/// <summary>
		/// MemberwiseClone makes a field-by-field copy. Because strings cannot be changed and the
		/// other fields are value types, editing the copy never affects the original.
		/// </summary>
		public DTOBasic Copy() 
		{
			return (DTOBasic) this.MemberwiseClone();
		}

	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}
}
#pragma warning restore 1591
