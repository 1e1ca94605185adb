/*
 * Maps the ConnectivityImportByPath view. SchemaDef and SchemaName give its twelve column names as
 * constants or as strings optionally prefixed with the view name. DTOBasic holds one row, and
 * Query ties the shared generic query class to that row type. Two properties are nullable, so a
 * row can lack a segment number or a connection path. Column strings are repeated across
 * SchemaDef, SchemaName and the attributes, so a rename must be made in all three.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Co = Unique.CoreBase;
using Dao = Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.ConnectivityImportByPath
{
	/// <summary>
	/// Bare column names only; SchemaName adds the "ConnectivityImportByPath." prefix when asked.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "ConnectivityImportByPath";
		public const string FdGUID = "GUID";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdPortName = "Port_Name";
		public const string FdCircuitName = "Circuit_Name";
		public const string FdSegmentNumber = "Segment_Number";
		public const string FdFloor = "Floor";
		public const string FdRoom = "Room";
		public const string FdJack = "Jack";
		public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
		public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
		public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
		public const string FdConnectionPathGUID = "ConnectionPathGUID";
	}

	public class SchemaName
	{
		public String TableOrViewName()
		{
			return "ConnectivityImportByPath";
		}
		public String FnGUID( bool includeTableName = false )
		{
			var rs = "GUID";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnDirectoryNumber( bool includeTableName = false )
		{
			var rs = "Directory_Number";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnPortName( bool includeTableName = false )
		{
			var rs = "Port_Name";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnCircuitName( bool includeTableName = false )
		{
			var rs = "Circuit_Name";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		/// <summary>
		/// FnSegmentNumber(true) returns "ConnectivityImportByPath.Segment_Number", and
		/// FnSegmentNumber() returns "Segment_Number".
		/// </summary>
		public String FnSegmentNumber( bool includeTableName = false )
		{
			var rs = "Segment_Number";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnFloor( bool includeTableName = false )
		{
			var rs = "Floor";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnRoom( bool includeTableName = false )
		{
			var rs = "Room";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnJack( bool includeTableName = false )
		{
			var rs = "Jack";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnConnectivityMisc1( bool includeTableName = false )
		{
			var rs = "Connectivity_Misc_1";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnConnectivityMisc2( bool includeTableName = false )
		{
			var rs = "Connectivity_Misc_2";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnConnectivityMisc3( bool includeTableName = false )
		{
			var rs = "Connectivity_Misc_3";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
		public String FnConnectionPathGUID( bool includeTableName = false )
		{
			var rs = "ConnectionPathGUID";
			if( includeTableName ) rs = "ConnectivityImportByPath." + rs;
			return rs;
		}
	}

	/// <summary>
	/// The string in each pair of Column attributes, not the property name, names the column, as
	/// with DirectoryNumber and Directory_Number.
	/// </summary>
	[Serializable]
	[Unique.Lib.NPoco.TableName( "ConnectivityImportByPath" )]
	[ExplicitColumns]
	[TableOrView( "ConnectivityImportByPath" )]
	public class DTOBasic : Co.DTO.IDTOBase, Co.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID { get; set; }
		/// <summary>
		/// DirectoryNumber is a string, so its value is held as text and is not parsed into a
		/// number type.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Directory_Number" )]
		[Unique.Lib.NPoco.Column( "Directory_Number" )]
		public System.String DirectoryNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Port_Name" )]
		[Unique.Lib.NPoco.Column( "Port_Name" )]
		public System.String PortName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Circuit_Name" )]
		[Unique.Lib.NPoco.Column( "Circuit_Name" )]
		public System.String CircuitName { get; set; }
		/// <summary>
		/// Int16? holds -32768 to 32767 or null, so a segment number outside that range cannot be
		/// stored in this property.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Segment_Number" )]
		[Unique.Lib.NPoco.Column( "Segment_Number" )]
		public System.Int16? SegmentNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Floor" )]
		[Unique.Lib.NPoco.Column( "Floor" )]
		public System.String Floor { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Room" )]
		[Unique.Lib.NPoco.Column( "Room" )]
		public System.String Room { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Jack" )]
		[Unique.Lib.NPoco.Column( "Jack" )]
		public System.String Jack { get; set; }
		/// <summary>
		/// The three misc properties are plain strings tied to Connectivity_Misc_1 to
		/// Connectivity_Misc_3 in order.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "Connectivity_Misc_1" )]
		[Unique.Lib.NPoco.Column( "Connectivity_Misc_1" )]
		public System.String ConnectivityMisc1 { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Connectivity_Misc_2" )]
		[Unique.Lib.NPoco.Column( "Connectivity_Misc_2" )]
		public System.String ConnectivityMisc2 { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "Connectivity_Misc_3" )]
		[Unique.Lib.NPoco.Column( "Connectivity_Misc_3" )]
		public System.String ConnectivityMisc3 { get; set; }
		/// <summary>
		/// Nullable here, whereas the pick-list views declare ConnectionPathGUID as a plain Guid.
		/// Reading .Value while it is null throws InvalidOperationException, so check HasValue
		/// first.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "ConnectionPathGUID" )]
		[Unique.Lib.NPoco.Column( "ConnectionPathGUID" )]
		public System.Guid? ConnectionPathGUID { get; set; }
		#region IDTOBase commom function implementation

		//Function to copy DTO to others
		public DTOBasic Copy()
		{
			// MemberwiseClone copies the nullable values and string references directly; strings
			// are immutable, so the copy and original stay independent.
			return (DTOBasic) MemberwiseClone();
		}

		#endregion

	}

	/// <summary>
	/// Adds nothing to CommonQuery; it only fixes DTOBasic as the row type.
	/// </summary>
	public class Query : Dao.CommonQuery<DTOBasic> { }
}
