/*
 * Holds the ConnectionPathAssignmentList view name and its twelve column names as SchemaDef
 * constants. SchemaName exposes one Fn method per column, and each passes its constant to Qualify
 * so callers get either the bare column name or one prefixed with the view name. SchemaName keeps
 * no state, so any instance gives the same results.
 */
namespace Unique.DTO.View.ConnectionPathAssignmentList
{
	public class SchemaDef
	{
		/// <summary>
		/// Constant names use an Fd prefix while their values keep the database spelling with
		/// underscores, for example FdDirectoryNumber holds Directory_Number.
		/// </summary>
		public const string TableOrViewName = "ConnectionPathAssignmentList";
		public const string FdAssignmentGUID = "AssignmentGUID";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdCircuitName = "Circuit_Name";
		public const string FdPort = "Port";
		public const string FdAssignmentBuildingGUID = "AssignmentBuildingGUID";
		public const string FdConnectionGUID = "ConnectionGUID";
		public const string FdConnectionName = "Connection_Name";
		public const string FdPathGUID = "PathGUID";
		public const string FdPathNumber = "Path_Number";
		public const string FdDedicatedPlant = "Dedicated_Plant";
		public const string FdConnectedBuildingGuid = "ConnectedBuildingGuid";
		public const string FdStatus = "Status";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// Concatenates the view name, a dot and the field, so FnConnectedBuildingGuid(true) gives
		/// "ConnectionPathAssignmentList.ConnectedBuildingGuid". No brackets or quotes are added.
		/// </summary>
		private static string Qualify(string fieldName, bool includeTableName)
		{
			return includeTableName ? SchemaDef.TableOrViewName + "." + fieldName : fieldName;
		}

		/// <summary>
		/// includeTableName defaults to false, so FnAssignmentGUID() returns just "AssignmentGUID".
		/// Names such as AssignmentGUID, Port and Path_Number also occur in other views, so pass
		/// true when a query joins one of them.
		/// </summary>
		public string FnAssignmentGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdAssignmentGUID, includeTableName); }
		public string FnDirectoryNumber(bool includeTableName = false) { return Qualify(SchemaDef.FdDirectoryNumber, includeTableName); }
		public string FnCircuitName(bool includeTableName = false) { return Qualify(SchemaDef.FdCircuitName, includeTableName); }
		public string FnPort(bool includeTableName = false) { return Qualify(SchemaDef.FdPort, includeTableName); }
		public string FnAssignmentBuildingGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdAssignmentBuildingGUID, includeTableName); }
		public string FnConnectionGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdConnectionGUID, includeTableName); }
		public string FnConnectionName(bool includeTableName = false) { return Qualify(SchemaDef.FdConnectionName, includeTableName); }
		public string FnPathGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdPathGUID, includeTableName); }
		public string FnPathNumber(bool includeTableName = false) { return Qualify(SchemaDef.FdPathNumber, includeTableName); }
		public string FnDedicatedPlant(bool includeTableName = false) { return Qualify(SchemaDef.FdDedicatedPlant, includeTableName); }
		public string FnConnectedBuildingGuid(bool includeTableName = false) { return Qualify(SchemaDef.FdConnectedBuildingGuid, includeTableName); }
		public string FnStatus(bool includeTableName = false) { return Qualify(SchemaDef.FdStatus, includeTableName); }
	}
}
