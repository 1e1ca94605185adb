namespace Unique.DTO.View.TerminalConnectionList
{
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.DTO;
	using static Unique.Utilities.Extensions;
	using Unique.Lib.NPoco;
	using System;
	using Unique.Utilities;
	using Unique.Utilities.DTO;
	using Unique.Utilities.DTO.Reflection;
	using System.ComponentModel.DataAnnotations;

	public class SchemaDef
	{
		public const string TableOrViewName = "TerminalConnectionList";
		public const string FdGUID = "GUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdSort = "Sort";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdConnectionGUID = "ConnectionGUID";
		public const string FdDistanceInFeet = "Distance_In_Feet";
		public const string FdWireGauge = "Wire_Gauge";
		public const string FdHomeTermination = "Home_Termination";
		public const string FdTerminalConnectionDescription = "Terminal_Connection_Description";
	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "TerminalConnectionList";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string result = "GUID";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string result = "BuildingGUID";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
		public string FnSort(bool includeTableName = false)
		{
			string result = "Sort";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
		public string FnTerminalGUID(bool includeTableName = false)
		{
			string result = "TerminalGUID";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
		public string FnConnectionGUID(bool includeTableName = false)
		{
			string result = "ConnectionGUID";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
		public string FnDistanceInFeet(bool includeTableName = false)
		{
			string result = "Distance_In_Feet";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
		public string FnWireGauge(bool includeTableName = false)
		{
			string result = "Wire_Gauge";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
		public string FnHomeTermination(bool includeTableName = false)
		{
			string result = "Home_Termination";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
		public string FnTerminalConnectionDescription(bool includeTableName = false)
		{
			string result = "Terminal_Connection_Description";
			if(includeTableName)
			{
				result = "TerminalConnectionList." + result;
			}
			return result;
		}
	}

	[Serializable]
	[TableOrView("TerminalConnectionList")]
	[TableName("TerminalConnectionList")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region "Scaffolding Data - Do Not Edit"
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"),
		Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID"),
		Unique.Lib.NPoco.Column("BuildingGUID")]
		public Guid BuildingGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Sort"),
		Unique.Lib.NPoco.Column("Sort")]
		public int? Sort { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TerminalGUID"),
		Unique.Lib.NPoco.Column("TerminalGUID")]
		public Guid TerminalGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ConnectionGUID"),
		Unique.Lib.NPoco.Column("ConnectionGUID")]
		public Guid ConnectionGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Distance_In_Feet"),
		Unique.Lib.NPoco.Column("Distance_In_Feet")]
		public string DistanceInFeet { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Wire_Gauge"),
		Unique.Lib.NPoco.Column("Wire_Gauge")]
		public string WireGauge { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Home_Termination"),
		Unique.Lib.NPoco.Column("Home_Termination")]
		public string HomeTermination { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Terminal_Connection_Description"),
		Unique.Lib.NPoco.Column("Terminal_Connection_Description")]
		public string TerminalConnectionDescription { get; set; }

		#endregion "Scaffolding Data - Do Not Edit"

		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}
