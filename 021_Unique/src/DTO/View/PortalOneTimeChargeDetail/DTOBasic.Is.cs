/*
 * Describes the PortalOneTimeChargeDetail view in three matching forms. SchemaDef gives its column
 * names as constants. SchemaName returns the same names from methods that can prefix the view
 * name. DTOBasic is a row object whose properties two attribute sets map to those columns. Query
 * adds nothing to its base class and only fixes its row type to DTOBasic. Each column name is
 * written out separately in every one of these places, so renaming a column means changing every
 * copy of its string.
 */
#pragma warning disable 1591

namespace Unique.DTO.View.PortalOneTimeChargeDetail
{
	public class SchemaDef
	{
		public const string TableOrViewName = "PortalOneTimeChargeDetail";
		public const string FdItem = "Item";
		public const string FdDescription = "Description";
		public const string FdNumberCircuit = "NumberCircuit";
		public const string FdBuilding = "Building";
		public const string FdItemCost = "ItemCost";
		public const string FdOrderNumber = "OrderNumber";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
	}

	/// <summary>
	/// SchemaName has only instance methods, so callers need an object. Each method starts from the
	/// bare column name and, when includeTableName is true, puts the view name and a dot in front
	/// of it: FnItemCost() gives "ItemCost", and FnItemCost(true) gives
	/// "PortalOneTimeChargeDetail.ItemCost".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() { return "PortalOneTimeChargeDetail";}
		public string FnItem(bool includeTableName = false)
		{
			string fieldname = "Item";
			if(includeTableName) { fieldname = "PortalOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnDescription(bool includeTableName = false)
		{
			string fieldname = "Description";
			if(includeTableName) { fieldname = "PortalOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnNumberCircuit(bool includeTableName = false)
		{
			string fieldname = "NumberCircuit";
			if(includeTableName) { fieldname = "PortalOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnBuilding(bool includeTableName = false)
		{
			string fieldname = "Building";
			if(includeTableName) { fieldname = "PortalOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnItemCost(bool includeTableName = false)
		{
			string fieldname = "ItemCost";
			if(includeTableName) { fieldname = "PortalOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnOrderNumber(bool includeTableName = false)
		{
			string fieldname = "OrderNumber";
			if(includeTableName) { fieldname = "PortalOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			string fieldname = "BilledHistoryGUID";
			if(includeTableName) { fieldname = "PortalOneTimeChargeDetail." +fieldname; }
			return fieldname;
		}
	}

	/// <summary>
	/// Each property carries two attributes, the project's reflection ColumnAttribute and the NPoco
	/// Column attribute, and both give the same column name. ItemCost and BilledHistoryGUID are
	/// value types, so on a new object they hold their type defaults rather than null.
	/// </summary>
	[System.SerializableAttribute]
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("PortalOneTimeChargeDetail")]
	[Unique.Lib.NPoco.TableName("PortalOneTimeChargeDetail")]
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
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BilledHistoryGUID")]
		[Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		public System.Guid BilledHistoryGUID { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Here that yields a fully separate object, because
		/// every field is either a string, which cannot change, or a value type.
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
