/*
 * Names the ConnectivityImportDetailList view and its columns in two ways: SchemaDef holds them as
 * string constants, and SchemaName wraps each constant in a method that can prefix the view name.
 * Every SchemaName method reads only SchemaDef, keeps no state and returns the same string for the
 * same argument, so one instance can be shared freely. The column strings match the Column
 * attributes on this view's DTOBasic.
 */
namespace Unique.DTO.View.ConnectivityImportDetailList
{
    /// <summary>
    /// ConnectivityImportDetailList schema definition
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Each SchemaName method takes this constant as its table prefix, so a change here alters
        /// every qualified name at once.
        /// </summary>
        public const string TableOrViewName = "ConnectivityImportDetailList";

		#region Columns Name
 		
		/// <summary>
		/// Column constants are listed in the same order as the properties of this view's DTOBasic.
		/// </summary>
		public const string FdGUID = "GUID";
 

		public const string FdCrossConnectGUID = "CrossConnectGUID";
 

		/// <summary>
		/// Constant names drop the underscores the database uses, so Circuit_Name becomes
		/// FdCircuitName.
		/// </summary>
		public const string FdCircuitName = "Circuit_Name";
 

		public const string FdSegmentNumber = "Segment_Number";
 

		public const string FdDirectoryNumber = "Directory_Number";
 

		public const string FdPortName = "Port_Name";
 

		public const string FdAssignedSite = "Assigned_Site";
 

		public const string FdAssignedBuilding = "Assigned_Building";
 

		public const string FdFloor = "Floor";
 

		public const string FdRoom = "Room";
 

		public const string FdJack = "Jack";
 

		public const string FdCrossSite = "Cross_Site";
 

		public const string FdBuildingName = "Building_Name";
 

		public const string FdTerminalName = "Terminal_Name";
 

		public const string FdTerminalPosition = "Terminal_Position";
 

		public const string FdConnectionName = "Connection_Name";
 

		public const string FdPathNumber = "Path_Number";
 

		public const string FdPathPosition = "Path_Position";
 

		public const string FdPathUsage = "Path_Usage";
 

		public const string FdImportStatus = "Import_Status";
 

		public const string FdImportNotes = "Import_Notes";

		#endregion
	}

    /// <summary>
    /// SchemaName has only instance methods, so callers create an instance before asking for names;
    /// it adds nothing beyond string building on SchemaDef.
    /// </summary>
    public class SchemaName
    {
		/// <summary>
		/// Returns the bare view name with no schema or brackets.
		/// </summary>
		public string TableOrViewName() 
		{ 
			return SchemaDef.TableOrViewName; 
		}

		#region Columns Name

		/// <summary>
		/// With the default false the bare column is returned; with true the view name and a dot go
		/// in front, so FnGUID(true) gives ConnectivityImportDetailList.GUID.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdGUID;

			if (includeTableName)
			{
				// The parts are joined as plain text with no quoting, which suits these names
				// since none holds a space or dot.
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnCrossConnectGUID(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdCrossConnectGUID;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnCircuitName(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdCircuitName;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Same pattern: FnSegmentNumber() gives Segment_Number and FnSegmentNumber(true) gives
		/// ConnectivityImportDetailList.Segment_Number.
		/// </summary>
		public string FnSegmentNumber(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdSegmentNumber;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnDirectoryNumber(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdDirectoryNumber;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnPortName(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdPortName;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Assigned_Site is returned unchanged unless includeTableName is true.
		/// </summary>
		public string FnAssignedSite(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdAssignedSite;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnAssignedBuilding(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdAssignedBuilding;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnFloor(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdFloor;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnRoom(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdRoom;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnJack(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdJack;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Cross_Site keeps its underscore in both forms; qualifying it with true gives
		/// ConnectivityImportDetailList.Cross_Site.
		/// </summary>
		public string FnCrossSite(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdCrossSite;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnBuildingName(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdBuildingName;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnTerminalName(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdTerminalName;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// FnTerminalPosition(true) yields ConnectivityImportDetailList.Terminal_Position, the form
		/// to use where another source in the same query has a column of that name.
		/// </summary>
		public string FnTerminalPosition(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdTerminalPosition;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnConnectionName(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdConnectionName;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Path_Number follows the same rule: false leaves it bare, true gives
		/// ConnectivityImportDetailList.Path_Number.
		/// </summary>
		public string FnPathNumber(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdPathNumber;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnPathPosition(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdPathPosition;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		public string FnPathUsage(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdPathUsage;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Returns Import_Status, or ConnectivityImportDetailList.Import_Status with true; the
		/// method touches no data, only the name.
		/// </summary>
		public string FnImportStatus(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdImportStatus;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Last column accessor; a column added to SchemaDef needs its own Fn method written on
		/// this same pattern.
		/// </summary>
		public string FnImportNotes(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdImportNotes;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}
		#endregion
	}
}
