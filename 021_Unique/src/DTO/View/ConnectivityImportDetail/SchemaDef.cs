/*
 * Holds the ConnectivityImportDetail view name and its column names as compile-time string
 * constants, so queries can name them without repeating literals.
 */
namespace Unique.DTO.View.ConnectivityImportDetail
{
    /// <summary>
    /// ConnectivityImportDetail schema definition
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Being const, this value is copied into any calling assembly at compile time, so a change
        /// here needs those callers rebuilt.
        /// </summary>
        public const string TableOrViewName = "ConnectivityImportDetail";

		#region Columns Name
 		
		/// <summary>
		/// Column constants hold the exact database names, underscores included.
		/// </summary>
		public const string FdGUID = "GUID";
 

		public const string FdCrossConnectGUID = "CrossConnectGUID";
 

		public const string FdCrossSite = "Cross_Site";
 

		public const string FdBuildingName = "Building_Name";
 

		public const string FdTerminalName = "Terminal_Name";
 

		public const string FdConnectionName = "Connection_Name";
 

		public const string FdPathNumber = "Path_Number";
 

		public const string FdConnectionPathGUID = "ConnectionPathGUID";
 

		public const string FdChannelNumber = "Channel_Number";
 

		public const string FdPathUsageGUID = "PathUsageGUID";
 

		public const string FdImportStatus = "Import_Status";
 

		public const string FdImportNotes = "Import_Notes";
 

		public const string FdTerminalPosition = "Terminal_Position";
 

		public const string FdPathPosition = "Path_Position";

		#endregion
	}
}
