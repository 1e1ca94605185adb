/*
 * Maps the ConnectivityBuildingPickList view to a row object and names its columns. SchemaDef and
 * SchemaName give the column names as constants and as optionally view-qualified strings. DTOBasic
 * holds one row, with each property tied to its column by attributes. Query binds the shared
 * generic query class to DTOBasic so rows are typed as this class. The column strings are repeated
 * in all three places, so a renamed column must be edited in each.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Co = Unique.CoreBase;
using Dao = Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.ConnectivityBuildingPickList
{
	/// <summary>
	/// Only bare column names are held here; qualified names come from SchemaName with
	/// includeTableName set to true.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "ConnectivityBuildingPickList";
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdBuildingName = "Building_Name";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdTerminalName = "Terminal_Name";
		public const string FdConnectionPathGUID = "ConnectionPathGUID";
		public const string FdSite = "Site";
		public const string FdRoom = "Room";
		public const string FdFloor = "Floor";
	}

	public class SchemaName
	{
		public String TableOrViewName()
		{
			return "ConnectivityBuildingPickList";
		}
		/// <summary>
		/// FnGUID(true) yields "ConnectivityBuildingPickList.GUID" and the default false yields
		/// "GUID"; the other methods follow the same rule.
		/// </summary>
		public String FnGUID( bool includeTableName = false )
		{
			var rs = "GUID";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
		public String FnSiteGUID( bool includeTableName = false )
		{
			var rs = "SiteGUID";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
		public String FnBuildingName( bool includeTableName = false )
		{
			var rs = "Building_Name";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
		public String FnTerminalGUID( bool includeTableName = false )
		{
			var rs = "TerminalGUID";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
		public String FnTerminalName( bool includeTableName = false )
		{
			var rs = "Terminal_Name";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
		public String FnConnectionPathGUID( bool includeTableName = false )
		{
			var rs = "ConnectionPathGUID";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
		public String FnSite( bool includeTableName = false )
		{
			var rs = "Site";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
		public String FnRoom( bool includeTableName = false )
		{
			var rs = "Room";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
		public String FnFloor( bool includeTableName = false )
		{
			var rs = "Floor";
			if( includeTableName ) rs = "ConnectivityBuildingPickList." + rs;
			return rs;
		}
	}

	/// <summary>
	/// Every property carries two Column attributes with the same string, one from each attribute
	/// namespace the file imports. The string, not the property name, names the column.
	/// </summary>
	[Serializable]
	[Unique.Lib.NPoco.TableName( "ConnectivityBuildingPickList" )]
	[ExplicitColumns]
	[TableOrView( "ConnectivityBuildingPickList" )]
	public class DTOBasic : Co.DTO.IDTOBase, Co.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "SiteGUID" )]
		[Unique.Lib.NPoco.Column( "SiteGUID" )]
		public System.Guid SiteGUID { get; set; }
		/// <summary>
		/// BuildingName is tied to Building_Name through the attributes, so renaming the property
		/// leaves the mapping intact, while editing the attribute strings changes which column it
		/// is tied to.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Building_Name" )]
		[Unique.Lib.NPoco.Column( "Building_Name" )]
		public System.String BuildingName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "TerminalGUID" )]
		[Unique.Lib.NPoco.Column( "TerminalGUID" )]
		public System.Guid TerminalGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Terminal_Name" )]
		[Unique.Lib.NPoco.Column( "Terminal_Name" )]
		public System.String TerminalName { get; set; }
		/// <summary>
		/// The GUID, SiteGUID, TerminalGUID and ConnectionPathGUID properties are all non-nullable
		/// Guid values, unlike the nullable ones in the import views.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "ConnectionPathGUID" )]
		[Unique.Lib.NPoco.Column( "ConnectionPathGUID" )]
		public System.Guid ConnectionPathGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Site" )]
		[Unique.Lib.NPoco.Column( "Site" )]
		public System.String Site { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Room" )]
		[Unique.Lib.NPoco.Column( "Room" )]
		public System.String Room { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Floor" )]
		[Unique.Lib.NPoco.Column( "Floor" )]
		public System.String Floor { get; set; }
		#region IDTOBase commom function implementation

		//Function to copy DTO to others
		public DTOBasic Copy()
		{
			// MemberwiseClone makes a shallow copy. Every property here is a Guid or a string, and
			// strings are immutable, so the copy shares nothing that can be changed through the
			// original.
			return (DTOBasic) MemberwiseClone();
		}

		#endregion

	}

	/// <summary>
	/// Has no members of its own; all query behaviour comes from CommonQuery with DTOBasic as the
	/// row type.
	/// </summary>
	public class Query : Dao.CommonQuery<DTOBasic> { }
}
