/*
 * Maps the three-column ConnectivityFirstPath view to DTOBasic. SchemaDef and SchemaName give the
 * column names as constants or as optionally view-qualified strings, and Query binds the generic
 * query class to that row type.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Co = Unique.CoreBase;
using Dao = Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.ConnectivityFirstPath
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ConnectivityFirstPath";
		public const string FdGUID = "GUID";
		public const string FdFirstConnectionName = "First_Connection_Name";
		public const string FdFirstPathNumber = "First_Path_Number";
	}

	public class SchemaName
	{
		public String TableOrViewName()
		{
			return "ConnectivityFirstPath";
		}
		public String FnGUID( bool includeTableName = false )
		{
			var rs = "GUID";
			if( includeTableName ) rs = "ConnectivityFirstPath." + rs;
			return rs;
		}
		public String FnFirstConnectionName( bool includeTableName = false )
		{
			var rs = "First_Connection_Name";
			if( includeTableName ) rs = "ConnectivityFirstPath." + rs;
			return rs;
		}
		/// <summary>
		/// FnFirstPathNumber(true) returns "ConnectivityFirstPath.First_Path_Number"; with false it
		/// returns "First_Path_Number".
		/// </summary>
		public String FnFirstPathNumber( bool includeTableName = false )
		{
			var rs = "First_Path_Number";
			if( includeTableName ) rs = "ConnectivityFirstPath." + rs;
			return rs;
		}
	}

	[Serializable]
	[Unique.Lib.NPoco.TableName( "ConnectivityFirstPath" )]
	[ExplicitColumns]
	[TableOrView( "ConnectivityFirstPath" )]
	public class DTOBasic : Co.DTO.IDTOBase, Co.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.Column( "GUID" )]
		[Unique.Lib.NPoco.Column( "GUID" )]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column( "First_Connection_Name" )]
		[Unique.Lib.NPoco.Column( "First_Connection_Name" )]
		public System.String FirstConnectionName { get; set; }
		/// <summary>
		/// A non-nullable Int32, unlike the nullable numbers in the import views, so the property
		/// always holds an integer.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column( "First_Path_Number" )]
		[Unique.Lib.NPoco.Column( "First_Path_Number" )]
		public System.Int32 FirstPathNumber { get; set; }
		#region IDTOBase commom function implementation

		//Function to copy DTO to others
		public DTOBasic Copy()
		{
			// Shallow copy; the three properties are a Guid, a string and an int, so no mutable
			// state is shared.
			return (DTOBasic) MemberwiseClone();
		}

		#endregion

	}

	public class Query : Dao.CommonQuery<DTOBasic> { }
}
