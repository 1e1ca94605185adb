namespace Unique.DTO.View.TerminalFrameUsage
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
		public const string TableOrViewName = "TerminalFrameUsage";
		public const string FdGUID = "GUID";
		public const string FdFrameGUID = "FrameGUID";
		public const string FdRowNumber = "Row_Number";
		public const string FdBlockNumber = "Block_Number";
		public const string FdStartPinNumber = "Start_Pin_Number";
		public const string FdEndPinNumber = "End_Pin_Number";
		public const string FdReserved = "Reserved";
		public const string FdConnectionName = "Connection_Name";
		public const string FdStartingPath = "Starting_Path";
		public const string FdEndingPath = "Ending_Path";
		public const string FdStartingPinInConnection = "Starting_Pin_In_Connection";
		public const string FdEndingPinInConnection = "Ending_Pin_In_Connection";
		public const string FdPinsUsedInConnection = "Pins_Used_In_Connection";
		public const string FdNotes = "Notes";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdConnectionGUID = "ConnectionGUID";
		public const string FdBuildingGUID = "BuildingGUID";
	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "TerminalFrameUsage";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string result = "GUID";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnFrameGUID(bool includeTableName = false)
		{
			string result = "FrameGUID";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnRowNumber(bool includeTableName = false)
		{
			string result = "Row_Number";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnBlockNumber(bool includeTableName = false)
		{
			string result = "Block_Number";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnStartPinNumber(bool includeTableName = false)
		{
			string result = "Start_Pin_Number";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnEndPinNumber(bool includeTableName = false)
		{
			string result = "End_Pin_Number";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnReserved(bool includeTableName = false)
		{
			string result = "Reserved";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnConnectionName(bool includeTableName = false)
		{
			string result = "Connection_Name";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnStartingPath(bool includeTableName = false)
		{
			string result = "Starting_Path";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnEndingPath(bool includeTableName = false)
		{
			string result = "Ending_Path";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnStartingPinInConnection(bool includeTableName = false)
		{
			string result = "Starting_Pin_In_Connection";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnEndingPinInConnection(bool includeTableName = false)
		{
			string result = "Ending_Pin_In_Connection";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnPinsUsedInConnection(bool includeTableName = false)
		{
			string result = "Pins_Used_In_Connection";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnNotes(bool includeTableName = false)
		{
			string result = "Notes";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnTerminalGUID(bool includeTableName = false)
		{
			string result = "TerminalGUID";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnConnectionGUID(bool includeTableName = false)
		{
			string result = "ConnectionGUID";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string result = "BuildingGUID";
			if(includeTableName)
			{
				result = "TerminalFrameUsage." + result;
			}
			return result;
		}
	}

	[Serializable]
	[TableOrView("TerminalFrameUsage")]
	[TableName("TerminalFrameUsage")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region "Scaffolding Data - Do Not Edit"
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"),
		Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FrameGUID"),
		Unique.Lib.NPoco.Column("FrameGUID")]
		public Guid FrameGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Row_Number"),
		Unique.Lib.NPoco.Column("Row_Number")]
		public short RowNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Block_Number"),
		Unique.Lib.NPoco.Column("Block_Number")]
		public short BlockNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Start_Pin_Number"),
		Unique.Lib.NPoco.Column("Start_Pin_Number")]
		public short StartPinNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("End_Pin_Number"),
		Unique.Lib.NPoco.Column("End_Pin_Number")]
		public short EndPinNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Reserved"),
		Unique.Lib.NPoco.Column("Reserved")]
		public bool Reserved { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connection_Name"),
		Unique.Lib.NPoco.Column("Connection_Name")]
		public string ConnectionName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Starting_Path"),
		Unique.Lib.NPoco.Column("Starting_Path")]
		public int? StartingPath { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Ending_Path"),
		Unique.Lib.NPoco.Column("Ending_Path")]
		public int? EndingPath { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Starting_Pin_In_Connection"),
		Unique.Lib.NPoco.Column("Starting_Pin_In_Connection")]
		public short? StartingPinInConnection { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Ending_Pin_In_Connection"),
		Unique.Lib.NPoco.Column("Ending_Pin_In_Connection")]
		public short? EndingPinInConnection { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Pins_Used_In_Connection"),
		Unique.Lib.NPoco.Column("Pins_Used_In_Connection")]
		public int? PinsUsedInConnection { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Notes"),
		Unique.Lib.NPoco.Column("Notes")]
		public string Notes { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TerminalGUID"),
		Unique.Lib.NPoco.Column("TerminalGUID")]
		public Guid? TerminalGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ConnectionGUID"),
		Unique.Lib.NPoco.Column("ConnectionGUID")]
		public Guid? ConnectionGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID"),
		Unique.Lib.NPoco.Column("BuildingGUID")]
		public Guid? BuildingGUID { get; set; }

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
