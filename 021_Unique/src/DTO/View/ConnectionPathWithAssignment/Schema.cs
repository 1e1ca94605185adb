/*
 * Defines the ConnectionPathWithAssignment view name and its fifteen column names as SchemaDef
 * constants. SchemaName turns each into a column reference through Qualify, either bare or
 * prefixed with the view name. Each Fn method is a one-line pass-through, so adding a column needs
 * a new constant and a matching Fn method, kept in step with the Column attribute on DTOBasic.
 */
namespace Unique.DTO.View.ConnectionPathWithAssignment
{
	public class SchemaDef
	{
		/// <summary>
		/// Being const, these strings are compiled into callers in other assemblies, which must be
		/// rebuilt if a value changes.
		/// </summary>
		public const string TableOrViewName = "ConnectionPathWithAssignment";
		public const string FdGUID = "GUID";
		public const string FdConnectionGroupGUID = "ConnectionGroupGUID";
		public const string FdPathNumber = "Path_Number";
		public const string FdPathInformation = "Path_Information";
		public const string FdPort = "Port";
		/// <summary>
		/// Item_Number_or_Name keeps the lowercase "or" of the database name, and the constant and
		/// Fn method mirror that spelling as FdItemNumberorName and FnItemNumberorName.
		/// </summary>
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdAssignmentGUID = "AssignmentGUID";
		public const string FdIsConnected = "Is_Connected";
		public const string FdDedicatedPlant = "Dedicated_Plant";
		public const string FdReserved = "Reserved";
		public const string FdWorking = "Working";
		public const string FdProtected = "Protected";
		public const string FdLoaded = "Loaded";
		public const string FdPathMisc1 = "Path_Misc_1";
		public const string FdPathMisc2 = "Path_Misc_2";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// FnPathMisc1(true) gives "ConnectionPathWithAssignment.Path_Misc_1" and FnPathMisc1()
		/// gives "Path_Misc_1", and the prefix always comes from the SchemaDef constant.
		/// </summary>
		private static string Qualify(string fieldName, bool includeTableName)
		{
			return includeTableName ? SchemaDef.TableOrViewName + "." + fieldName : fieldName;
		}

		/// <summary>
		/// Column names such as GUID, Port and Path_Number recur in other views, so qualified names
		/// are what tell them apart in a query joining those views.
		/// </summary>
		public string FnGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdGUID, includeTableName); }
		public string FnConnectionGroupGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdConnectionGroupGUID, includeTableName); }
		public string FnPathNumber(bool includeTableName = false) { return Qualify(SchemaDef.FdPathNumber, includeTableName); }
		public string FnPathInformation(bool includeTableName = false) { return Qualify(SchemaDef.FdPathInformation, includeTableName); }
		public string FnPort(bool includeTableName = false) { return Qualify(SchemaDef.FdPort, includeTableName); }
		public string FnItemNumberorName(bool includeTableName = false) { return Qualify(SchemaDef.FdItemNumberorName, includeTableName); }
		public string FnAssignmentGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdAssignmentGUID, includeTableName); }
		public string FnIsConnected(bool includeTableName = false) { return Qualify(SchemaDef.FdIsConnected, includeTableName); }
		public string FnDedicatedPlant(bool includeTableName = false) { return Qualify(SchemaDef.FdDedicatedPlant, includeTableName); }
		public string FnReserved(bool includeTableName = false) { return Qualify(SchemaDef.FdReserved, includeTableName); }
		public string FnWorking(bool includeTableName = false) { return Qualify(SchemaDef.FdWorking, includeTableName); }
		public string FnProtected(bool includeTableName = false) { return Qualify(SchemaDef.FdProtected, includeTableName); }
		public string FnLoaded(bool includeTableName = false) { return Qualify(SchemaDef.FdLoaded, includeTableName); }
		public string FnPathMisc1(bool includeTableName = false) { return Qualify(SchemaDef.FdPathMisc1, includeTableName); }
		public string FnPathMisc2(bool includeTableName = false) { return Qualify(SchemaDef.FdPathMisc2, includeTableName); }
	}
}
