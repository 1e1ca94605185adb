/*
 * Maps the ConnectivityConnectionPickList view to a row object and names its ten columns.
 * SchemaDef gives them as constants and SchemaName as strings optionally prefixed with the view
 * name. DTOBasic holds one row, tying each property to a column through paired attributes, and
 * Query binds the shared generic query class to DTOBasic. The same column strings appear in
 * SchemaDef, SchemaName and the attributes, so a rename has to be repeated in all three.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Co = Unique.CoreBase;
using Dao = Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.ConnectivityConnectionPickList
{
	/// <summary>
	/// Constants are copied into callers at compile time, so a changed name reaches other
	/// assemblies only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "ConnectivityConnectionPickList";
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdConnectionName = "Connection_Name";
		public const string FdConnectionType = "Connection_Type";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdSite = "Site";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdBuildingName = "Building_Name";
		public const string FdTerminalName = "Terminal_Name";
		public const string FdConnectionPathGUID = "ConnectionPathGUID";
	}

	public class SchemaName
	{
		public String TableOrViewName()
		{
			return "ConnectivityConnectionPickList";
		}
		/// <summary>
		/// FnGUID() returns "GUID" and FnGUID(true) returns "ConnectivityConnectionPickList.GUID";
		/// only a dot is inserted, with no quoting.
		/// </summary>
		public String FnGUID( bool includeTableName = false )
		{
			var rs = "GUID";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnSiteGUID( bool includeTableName = false )
		{
			var rs = "SiteGUID";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnConnectionName( bool includeTableName = false )
		{
			var rs = "Connection_Name";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnConnectionType( bool includeTableName = false )
		{
			var rs = "Connection_Type";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnTerminalGUID( bool includeTableName = false )
		{
			var rs = "TerminalGUID";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnSite( bool includeTableName = false )
		{
			var rs = "Site";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnBuildingGUID( bool includeTableName = false )
		{
			var rs = "BuildingGUID";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnBuildingName( bool includeTableName = false )
		{
			var rs = "Building_Name";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnTerminalName( bool includeTableName = false )
		{
			var rs = "Terminal_Name";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
		public String FnConnectionPathGUID( bool includeTableName = false )
		{
			var rs = "ConnectionPathGUID";
			if( includeTableName ) rs = "ConnectivityConnectionPickList." + rs;
			return rs;
		}
	}

	/// <summary>
	/// Each property's two Column attributes must carry the same string. Otherwise the two
	/// attribute readers would tie the property to different columns.
	/// </summary>
	[Serializable]
	[Unique.Lib.NPoco.TableName( "ConnectivityConnectionPickList" )]
	[ExplicitColumns]
	[TableOrView( "ConnectivityConnectionPickList" )]
	public class DTOBasic : Co.DTO.IDTOBase, Co.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "SiteGUID" )]
		[Unique.Lib.NPoco.Column( "SiteGUID" )]
		public System.Guid SiteGUID { get; set; }
		/// <summary>
		/// ConnectionName maps to Connection_Name; the property name drops the underscore, so the
		/// attribute string is what links the two.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Connection_Name" )]
		[Unique.Lib.NPoco.Column( "Connection_Name" )]
		public System.String ConnectionName { get; set; }
		/// <summary>
		/// ConnectionType is held as a plain string, and this class applies no check on which
		/// values it may contain.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Connection_Type" )]
		[Unique.Lib.NPoco.Column( "Connection_Type" )]
		public System.String ConnectionType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "TerminalGUID" )]
		[Unique.Lib.NPoco.Column( "TerminalGUID" )]
		public System.Guid TerminalGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Site" )]
		[Unique.Lib.NPoco.Column( "Site" )]
		public System.String Site { get; set; }
		/// <summary>
		/// BuildingGUID and BuildingName both appear here, so a row carries both the building's key
		/// and its display text.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "BuildingGUID" )]
		[Unique.Lib.NPoco.Column( "BuildingGUID" )]
		public System.Guid BuildingGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Building_Name" )]
		[Unique.Lib.NPoco.Column( "Building_Name" )]
		public System.String BuildingName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Terminal_Name" )]
		[Unique.Lib.NPoco.Column( "Terminal_Name" )]
		public System.String TerminalName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "ConnectionPathGUID" )]
		[Unique.Lib.NPoco.Column( "ConnectionPathGUID" )]
		public System.Guid ConnectionPathGUID { get; set; }
		#region IDTOBase commom function implementation

		//Function to copy DTO to others
		public DTOBasic Copy()
		{
			// A shallow copy is enough to make an independent row, since every property is a Guid
			// value or an immutable string.
			return (DTOBasic) MemberwiseClone();
		}

		#endregion

	}

	/// <summary>
	/// An empty subclass; it only fixes the row type of CommonQuery to this file's DTOBasic.
	/// </summary>
	public class Query : Dao.CommonQuery<DTOBasic> { }
}
