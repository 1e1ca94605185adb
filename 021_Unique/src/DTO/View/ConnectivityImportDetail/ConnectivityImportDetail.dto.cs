/*
 * Maps the ConnectivityImportDetail view. SchemaName returns its fourteen column names, bare or
 * prefixed with the view name. DTOBasic holds one row, tying each property to its column through
 * paired attributes, and Query binds the shared generic query class to DTOBasic. Apart from GUID
 * and CrossConnectGUID, every Guid and numeric property is nullable, so a row can lack path,
 * channel, usage, status or position values. Column names are written both in SchemaName and in
 * the attributes, so a rename must be made in both.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Co = Unique.CoreBase;
using Dao = Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.ConnectivityImportDetail
{
	/// <summary>
	/// Instance methods only, and none touches a field, so one instance can be shared by any number
	/// of callers.
	/// </summary>
	public class SchemaName
	{
		public String TableOrViewName()
		{
			return "ConnectivityImportDetail";
		}
		public String FnGUID( bool includeTableName = false )
		{
			var rs = "GUID";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnCrossConnectGUID( bool includeTableName = false )
		{
			var rs = "CrossConnectGUID";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnCrossSite( bool includeTableName = false )
		{
			var rs = "Cross_Site";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnBuildingName( bool includeTableName = false )
		{
			var rs = "Building_Name";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnTerminalName( bool includeTableName = false )
		{
			var rs = "Terminal_Name";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnConnectionName( bool includeTableName = false )
		{
			var rs = "Connection_Name";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		/// <summary>
		/// FnPathNumber(true) returns "ConnectivityImportDetail.Path_Number"; the prefix is joined
		/// with a dot and no quoting.
		/// </summary>
		public String FnPathNumber( bool includeTableName = false )
		{
			var rs = "Path_Number";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnConnectionPathGUID( bool includeTableName = false )
		{
			var rs = "ConnectionPathGUID";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnChannelNumber( bool includeTableName = false )
		{
			var rs = "Channel_Number";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnPathUsageGUID( bool includeTableName = false )
		{
			var rs = "PathUsageGUID";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnImportStatus( bool includeTableName = false )
		{
			var rs = "Import_Status";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnImportNotes( bool includeTableName = false )
		{
			var rs = "Import_Notes";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnTerminalPosition( bool includeTableName = false )
		{
			var rs = "Terminal_Position";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
		public String FnPathPosition( bool includeTableName = false )
		{
			var rs = "Path_Position";
			if( includeTableName ) rs = "ConnectivityImportDetail." + rs;
			return rs;
		}
	}

	/// <summary>
	/// Each property carries two Column attributes holding the same string, and that string names
	/// the column, not the property.
	/// </summary>
	[Serializable]
	[Unique.Lib.NPoco.TableName( "ConnectivityImportDetail" )]
	[ExplicitColumns]
	[TableOrView( "ConnectivityImportDetail" )]
	public class DTOBasic : Co.DTO.IDTOBase, Co.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "CrossConnectGUID" )]
		[Unique.Lib.NPoco.Column( "CrossConnectGUID" )]
		public System.Guid CrossConnectGUID { get; set; }
		/// <summary>
		/// CrossSite is tied to Cross_Site; keep both attribute strings identical when changing it.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Cross_Site" )]
		[Unique.Lib.NPoco.Column( "Cross_Site" )]
		public System.String CrossSite { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Building_Name" )]
		[Unique.Lib.NPoco.Column( "Building_Name" )]
		public System.String BuildingName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Terminal_Name" )]
		[Unique.Lib.NPoco.Column( "Terminal_Name" )]
		public System.String TerminalName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Connection_Name" )]
		[Unique.Lib.NPoco.Column( "Connection_Name" )]
		public System.String ConnectionName { get; set; }
		/// <summary>
		/// PathNumber and ChannelNumber are Int32? and can be null, so callers need HasValue checks
		/// before using .Value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Path_Number" )]
		[Unique.Lib.NPoco.Column( "Path_Number" )]
		public System.Int32? PathNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "ConnectionPathGUID" )]
		[Unique.Lib.NPoco.Column( "ConnectionPathGUID" )]
		public System.Guid? ConnectionPathGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Channel_Number" )]
		[Unique.Lib.NPoco.Column( "Channel_Number" )]
		public System.Int32? ChannelNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "PathUsageGUID" )]
		[Unique.Lib.NPoco.Column( "PathUsageGUID" )]
		public System.Guid? PathUsageGUID { get; set; }
		/// <summary>
		/// Byte? holds 0 to 255 or null, so any status value stored here must fit in that range.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Import_Status" )]
		[Unique.Lib.NPoco.Column( "Import_Status" )]
		public System.Byte? ImportStatus { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Import_Notes" )]
		[Unique.Lib.NPoco.Column( "Import_Notes" )]
		public System.String ImportNotes { get; set; }
		/// <summary>
		/// TerminalPosition and PathPosition are both nullable Int32 values; a row may carry
		/// either, both or neither.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Terminal_Position" )]
		[Unique.Lib.NPoco.Column( "Terminal_Position" )]
		public System.Int32? TerminalPosition { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Path_Position" )]
		[Unique.Lib.NPoco.Column( "Path_Position" )]
		public System.Int32? PathPosition { get; set; }
		#region IDTOBase commom function implementation

		//Function to copy DTO to others
		public DTOBasic Copy()
		{
			// Shallow copy; nullable values are copied and strings are immutable, so no mutable
			// state is shared.
			return (DTOBasic) MemberwiseClone();
		}

		#endregion

	}

	/// <summary>
	/// Empty subclass that fixes DTOBasic as the row type of CommonQuery.
	/// </summary>
	public class Query : Dao.CommonQuery<DTOBasic> { }
}
