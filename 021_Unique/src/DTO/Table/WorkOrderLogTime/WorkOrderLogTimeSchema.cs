/*
 * Maps the WorkOrderLogTime table, whose rows record hours worked against a work order, a work
 * center and a user, with a description and the date added. SchemaName returns the column names,
 * bare or prefixed with the table. DTOBasic maps a row keyed by its GUID alone. Compare checks all
 * seven columns, and Query builds a helper typed on DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.WorkOrderLogTime
{
    public class SchemaName
    {
        public string TableOrViewName() => "WorkOrderLogTime";
		public string FnGUID(bool includeTableName = false)
		{
			string columnName = "GUID";
			if (includeTableName)
			{
				columnName = "WorkOrderLogTime." + columnName;
			}
			return columnName;
		}
		public string FnWorkOrderGUID(bool includeTableName = false)
		{
			string columnName = "WorkOrderGUID";
			if (includeTableName)
			{
				columnName = "WorkOrderLogTime." + columnName;
			}
			return columnName;
		}
		public string FnWorkCenterGUID(bool includeTableName = false)
		{
			string columnName = "WorkCenterGUID";
			if (includeTableName)
			{
				columnName = "WorkOrderLogTime." + columnName;
			}
			return columnName;
		}
		public string FnUserGUID(bool includeTableName = false)
		{
			string columnName = "UserGUID";
			if (includeTableName)
			{
				columnName = "WorkOrderLogTime." + columnName;
			}
			return columnName;
		}
		public string FnDescription(bool includeTableName = false)
		{
			string columnName = "Description";
			if (includeTableName)
			{
				columnName = "WorkOrderLogTime." + columnName;
			}
			return columnName;
		}
		/// <summary>
		/// The stored spelling has an underscore: FnHoursWorked() returns "Hours_Worked" and
		/// FnHoursWorked(true) returns "WorkOrderLogTime.Hours_Worked", while the property is
		/// HoursWorked.
		/// </summary>
		public string FnHoursWorked(bool includeTableName = false)
		{
			string columnName = "Hours_Worked";
			if (includeTableName)
			{
				columnName = "WorkOrderLogTime." + columnName;
			}
			return columnName;
		}
		public string FnDateAdded(bool includeTableName = false)
		{
			string columnName = "Date_Added";
			if (includeTableName)
			{
				columnName = "WorkOrderLogTime." + columnName;
			}
			return columnName;
		}
    }

	[System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("WorkOrderLogTime")]
	[Unique.Lib.NPoco.TableName("WorkOrderLogTime")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey()]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("WorkOrderGUID")]
		[Unique.Lib.NPoco.Column("WorkOrderGUID")]
		public System.Guid WorkOrderGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("WorkCenterGUID")]
		[Unique.Lib.NPoco.Column("WorkCenterGUID")]
		public System.Guid WorkCenterGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("UserGUID")]
		[Unique.Lib.NPoco.Column("UserGUID")]
		public System.Guid UserGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description { get; set; }
		/// <summary>
		/// A double, so fractional hours such as 1.5 are kept as given; nothing here rounds or
		/// limits them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Hours_Worked")]
		[Unique.Lib.NPoco.Column("Hours_Worked")]
		public double HoursWorked { get; set; }
		/// <summary>
		/// Non-nullable, so a newly constructed DTOBasic holds DateTime.MinValue until this is set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Date_Added")]
		[Unique.Lib.NPoco.Column("Date_Added")]
		public System.DateTime DateAdded { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
    public class Compare
    {
        /// <summary>
        /// Stops at the first differing column. HoursWorked uses double equality, so NaN never
        /// matches even itself, and 0.1 + 0.2 does not equal 0.3. DateAdded compares ticks only and
        /// ignores DateTime.Kind, so a local and a UTC value with equal ticks match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.WorkOrderGUID != second.WorkOrderGUID) return false;
            if (first.WorkCenterGUID != second.WorkCenterGUID) return false;
            if (first.UserGUID != second.UserGUID) return false;
            if (first.Description != second.Description) return false;
            if (first.HoursWorked != second.HoursWorked) return false;
            if (first.DateAdded != second.DateAdded) return false;
            return true;
        }
    }

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Creates a new helper on every call.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
