/*
 * Maps the WorkOrderFieldPosition table, which stores a short FieldPosition for each combination
 * of order, order work center and order field GUIDs. SchemaDef lists the column names as
 * constants, and SchemaName returns them, optionally table-qualified. DTOBasic maps a row through
 * two parallel attribute sets, Compare checks all five columns, and Query builds a helper typed on
 * DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.WorkOrderFieldPosition
{
    public class SchemaDef
    {
		public const string TableOrViewName = "WorkOrderFieldPosition";
		public const string FdGUID = "GUID";
		public const string FdOrderGUID = "OrderGUID";
		public const string FdOrderWorkCenterGUID = "OrderWorkCenterGUID";
		public const string FdOrderFieldGUID = "OrderFieldGUID";
		public const string FdFieldPosition = "FieldPosition";
    }

    public class SchemaName
    {
        public string TableOrViewName() => "WorkOrderFieldPosition";
		public string FnGUID(bool includeTableName = false)
		{
			string columnName = "GUID";
			if (includeTableName)
			{
				columnName = "WorkOrderFieldPosition." + columnName;
			}
			return columnName;
		}
		public string FnOrderGUID(bool includeTableName = false)
		{
			string columnName = "OrderGUID";
			if (includeTableName)
			{
				columnName = "WorkOrderFieldPosition." + columnName;
			}
			return columnName;
		}
		public string FnOrderWorkCenterGUID(bool includeTableName = false)
		{
			string columnName = "OrderWorkCenterGUID";
			if (includeTableName)
			{
				columnName = "WorkOrderFieldPosition." + columnName;
			}
			return columnName;
		}
		public string FnOrderFieldGUID(bool includeTableName = false)
		{
			string columnName = "OrderFieldGUID";
			if (includeTableName)
			{
				columnName = "WorkOrderFieldPosition." + columnName;
			}
			return columnName;
		}
		/// <summary>
		/// Returns "FieldPosition", or "WorkOrderFieldPosition.FieldPosition" when includeTableName
		/// is true.
		/// </summary>
		public string FnFieldPosition(bool includeTableName = false)
		{
			string columnName = "FieldPosition";
			if (includeTableName)
			{
				columnName = "WorkOrderFieldPosition." + columnName;
			}
			return columnName;
		}
    }

	/// <summary>
	/// The key is the three columns OrderFieldGUID, OrderGUID and OrderWorkCenterGUID together. The
	/// GUID column has no key attribute on either side.
	/// </summary>
	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("WorkOrderFieldPosition")]
	[Unique.Lib.NPoco.TableName("WorkOrderFieldPosition")]
	[Unique.Lib.NPoco.PrimaryKey("OrderFieldGUID,OrderGUID,OrderWorkCenterGUID")]
	[Unique.Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column("OrderGUID")]
		[Unique.Lib.NPoco.Column("OrderGUID")]
		public System.Guid OrderGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column("OrderWorkCenterGUID")]
		[Unique.Lib.NPoco.Column("OrderWorkCenterGUID")]
		public System.Guid OrderWorkCenterGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column("OrderFieldGUID")]
		[Unique.Lib.NPoco.Column("OrderFieldGUID")]
		public System.Guid OrderFieldGUID { get; set; }
		/// <summary>
		/// A short, so positions range from -32768 to 32767. Nothing here restricts them to
		/// non-negative values or keeps them unique within an order.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("FieldPosition")]
		[Unique.Lib.NPoco.Column("FieldPosition")]
		public short FieldPosition { get; set; }

		/// <summary>
		/// All properties are value types, so the memberwise copy shares nothing with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
    public class Compare
    {
        /// <summary>
        /// Compares GUID first and the position last, stopping at the first difference. A null
        /// argument throws NullReferenceException when its property is read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.OrderGUID != second.OrderGUID) return false;
            if (first.OrderWorkCenterGUID != second.OrderWorkCenterGUID) return false;
            if (first.OrderFieldGUID != second.OrderFieldGUID) return false;
            if (first.FieldPosition != second.FieldPosition) return false;
            return true;
        }
    }

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Returns a new InstanceTableQuery on each call; nothing is cached between calls.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
