/*
 * Names the ConnectivityImportRawDetail view and its columns. SchemaDef keeps the names as string
 * constants in the same order as this view's DTOBasic properties, and SchemaName returns each one
 * through a method that can put the view name and a dot in front. SchemaName holds no state and
 * reads only SchemaDef, so results depend on the argument alone and one instance can serve any
 * number of callers.
 */
namespace Unique.DTO.View.ConnectivityImportRawDetail
{
    /// <summary>
    /// ConnectivityImportRawDetail schema definition
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Used as the prefix by every SchemaName method; being const, it is compiled into calling
        /// assemblies, which must be rebuilt after a change.
        /// </summary>
        public const string TableOrViewName = "ConnectivityImportRawDetail";

		#region Columns Name
 		
		/// <summary>
		/// Each value must match the Column attribute on the matching DTOBasic property.
		/// </summary>
		public const string FdGUID = "GUID";
 

		public const string FdCrossConnectGUID = "CrossConnectGUID";
 

		public const string FdCircuitName = "Circuit_Name";
 

		public const string FdSegmentNumber = "Segment_Number";
 

		public const string FdDirectoryNumber = "Directory_Number";
 

		public const string FdPortName = "Port_Name";
 

		public const string FdAssignedSite = "Assigned_Site";
 

		public const string FdAssignedBuilding = "Assigned_Building";
 

		public const string FdFloor = "Floor";
 

		public const string FdRoom = "Room";
 

		public const string FdJack = "Jack";
 

		/// <summary>
		/// Constant names drop the underscores of the column, so Connectivity_Misc_1 is
		/// FdConnectivityMisc1.
		/// </summary>
		public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
 

		public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
 

		public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
 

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
    /// SchemaName offers instance methods only, so callers first create an instance.
    /// </summary>
    public class SchemaName
    {
		/// <summary>
		/// Gives the bare view name, with no schema or brackets.
		/// </summary>
		public string TableOrViewName() 
		{ 
			return SchemaDef.TableOrViewName; 
		}

		#region Columns Name

		/// <summary>
		/// Default false returns GUID alone; true joins the view name and a dot in front, giving
		/// ConnectivityImportRawDetail.GUID.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdGUID;

			// Only this flag decides the form; there is no other input and no lookup.
			if (includeTableName)
			{
				// Plain text join with no quoting, enough for these names since none contains a
				// space or dot.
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

		/// <summary>
		/// FnCircuitName() gives Circuit_Name and FnCircuitName(true) gives
		/// ConnectivityImportRawDetail.Circuit_Name.
		/// </summary>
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
		/// Segment_Number returns bare, or as ConnectivityImportRawDetail.Segment_Number when the
		/// flag is true.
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
		/// Assigned_Site comes back unchanged unless includeTableName is true.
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

		/// <summary>
		/// Jack has no underscore to keep; with true it becomes ConnectivityImportRawDetail.Jack.
		/// </summary>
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
		/// FnConnectivityMisc1(true) returns ConnectivityImportRawDetail.Connectivity_Misc_1; the
		/// underscore before the digit stays in the column name.
		/// </summary>
		public string FnConnectivityMisc1(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdConnectivityMisc1;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Same pattern for the second misc column, Connectivity_Misc_2.
		/// </summary>
		public string FnConnectivityMisc2(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdConnectivityMisc2;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Third misc column; with true the result is
		/// ConnectivityImportRawDetail.Connectivity_Misc_3.
		/// </summary>
		public string FnConnectivityMisc3(bool includeTableName = false)
		{
			string lcColumnName = SchemaDef.FdConnectivityMisc3;

			if (includeTableName)
			{
				lcColumnName = SchemaDef.TableOrViewName + "." + lcColumnName;
			}
			return lcColumnName;
		}

		/// <summary>
		/// Cross_Site keeps its underscore in both forms, as ConnectivityImportRawDetail.Cross_Site
		/// when qualified.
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
		/// FnTerminalPosition(true) yields ConnectivityImportRawDetail.Terminal_Position, useful
		/// where a joined source has a column of the same name.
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
		/// Path_Number is bare by default and ConnectivityImportRawDetail.Path_Number with true.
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

		/// <summary>
		/// Path_Usage is returned alone, or after the view name and a dot.
		/// </summary>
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
		/// Returns Import_Status or its qualified form; only the name is built, no data is read.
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
		/// Last accessor; a column added to SchemaDef needs its own Fn method on this same pattern
		/// to be reachable through SchemaName.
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
