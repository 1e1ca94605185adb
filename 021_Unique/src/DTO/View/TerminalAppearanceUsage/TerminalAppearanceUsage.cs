namespace Unique.DTO.View.TerminalAppearanceUsage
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
		public const string TableOrViewName = "TerminalAppearanceUsage";
		public const string FdGUID = "GUID";
		public const string FdConnectionGUID = "ConnectionGUID";
		public const string FdConnectionPathGUID = "ConnectionPathGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdBuildingName = "Building_Name";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdConnectionName = "Connection_Name";
		public const string FdPathNumber = "Path_Number";
		public const string FdBindingPost = "Binding_Post";
		public const string FdFrameGuid = "FrameGuid";
		public const string FdFrameName = "Frame_Name";
		public const string FdRowNumber = "Row_Number";
		public const string FdBlockNumber = "Block_Number";
		public const string FdPinNumber = "Pin_Number";
		public const string FdCrossConnectGUID = "CrossConnectGUID";
		public const string FdWorking = "Working";
		public const string FdReserved = "Reserved";
	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "TerminalAppearanceUsage";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string result = "GUID";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnConnectionGUID(bool includeTableName = false)
		{
			string result = "ConnectionGUID";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnConnectionPathGUID(bool includeTableName = false)
		{
			string result = "ConnectionPathGUID";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string result = "BuildingGUID";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnBuildingName(bool includeTableName = false)
		{
			string result = "Building_Name";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnTerminalGUID(bool includeTableName = false)
		{
			string result = "TerminalGUID";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnConnectionName(bool includeTableName = false)
		{
			string result = "Connection_Name";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnPathNumber(bool includeTableName = false)
		{
			string result = "Path_Number";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnBindingPost(bool includeTableName = false)
		{
			string result = "Binding_Post";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnFrameGuid(bool includeTableName = false)
		{
			string result = "FrameGuid";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnFrameName(bool includeTableName = false)
		{
			string result = "Frame_Name";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnRowNumber(bool includeTableName = false)
		{
			string result = "Row_Number";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnBlockNumber(bool includeTableName = false)
		{
			string result = "Block_Number";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnPinNumber(bool includeTableName = false)
		{
			string result = "Pin_Number";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnCrossConnectGUID(bool includeTableName = false)
		{
			string result = "CrossConnectGUID";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnWorking(bool includeTableName = false)
		{
			string result = "Working";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
		public string FnReserved(bool includeTableName = false)
		{
			string result = "Reserved";
			if(includeTableName)
			{
				result = "TerminalAppearanceUsage." + result;
			}
			return result;
		}
	}

	[Serializable]
	[TableOrView("TerminalAppearanceUsage")]
	[TableName("TerminalAppearanceUsage")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region "Scaffolding Data - Do Not Edit"
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"),
		Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ConnectionGUID"),
		Unique.Lib.NPoco.Column("ConnectionGUID")]
		public Guid ConnectionGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ConnectionPathGUID"),
		Unique.Lib.NPoco.Column("ConnectionPathGUID")]
		public Guid ConnectionPathGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID"),
		Unique.Lib.NPoco.Column("BuildingGUID")]
		public Guid BuildingGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Building_Name"),
		Unique.Lib.NPoco.Column("Building_Name")]
		public string BuildingName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TerminalGUID"),
		Unique.Lib.NPoco.Column("TerminalGUID")]
		public Guid TerminalGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connection_Name"),
		Unique.Lib.NPoco.Column("Connection_Name")]
		public string ConnectionName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Path_Number"),
		Unique.Lib.NPoco.Column("Path_Number")]
		public int PathNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Binding_Post"),
		Unique.Lib.NPoco.Column("Binding_Post")]
		public int? BindingPost { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FrameGuid"),
		Unique.Lib.NPoco.Column("FrameGuid")]
		public Guid? FrameGuid { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Frame_Name"),
		Unique.Lib.NPoco.Column("Frame_Name")]
		public string FrameName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Row_Number"),
		Unique.Lib.NPoco.Column("Row_Number")]
		public short? RowNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Block_Number"),
		Unique.Lib.NPoco.Column("Block_Number")]
		public short? BlockNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Pin_Number"),
		Unique.Lib.NPoco.Column("Pin_Number")]
		public short? PinNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CrossConnectGUID"),
		Unique.Lib.NPoco.Column("CrossConnectGUID")]
		public Guid? CrossConnectGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Working"),
		Unique.Lib.NPoco.Column("Working")]
		public bool Working { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Reserved"),
		Unique.Lib.NPoco.Column("Reserved")]
		public bool Reserved { get; set; }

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
