namespace Unique.DTO.View.TerminalFrameList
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
		public const string TableOrViewName = "TerminalFrameList";
		public const string FdGUID = "GUID";
		public const string FdFrameName = "Frame_Name";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdTerminalGUID = "TerminalGUID";
	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "TerminalFrameList";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string result = "GUID";
			if(includeTableName)
			{
				result = "TerminalFrameList." + result;
			}
			return result;
		}
		public string FnFrameName(bool includeTableName = false)
		{
			string result = "Frame_Name";
			if(includeTableName)
			{
				result = "TerminalFrameList." + result;
			}
			return result;
		}
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string result = "BuildingGUID";
			if(includeTableName)
			{
				result = "TerminalFrameList." + result;
			}
			return result;
		}
		public string FnTerminalGUID(bool includeTableName = false)
		{
			string result = "TerminalGUID";
			if(includeTableName)
			{
				result = "TerminalFrameList." + result;
			}
			return result;
		}
	}

	[Serializable]
	[TableOrView("TerminalFrameList")]
	[TableName("TerminalFrameList")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region "Scaffolding Data - Do Not Edit"
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"),
		Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Frame_Name"),
		Unique.Lib.NPoco.Column("Frame_Name")]
		public string FrameName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID"),
		Unique.Lib.NPoco.Column("BuildingGUID")]
		public Guid BuildingGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TerminalGUID"),
		Unique.Lib.NPoco.Column("TerminalGUID")]
		public Guid TerminalGUID { get; set; }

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
