using System;
using Unique.DTO;
using Unique.DTO.Table.StandardReportProcessMain;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.StandardReportProcessMain
{
	[Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
		, Unique.CoreBase.DTO.GUIDField
		, IProcessMain
	{

		#region IProcessMain interface
		DateTime IProcessMain.StartDate
		{
			get { return this.StandardReportProcessDate; }
			set { this.StandardReportProcessDate = value; }
		}
		#endregion // IProcessMain interface

		[PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }
        [Column(SchemaDef.FdStandardReportMainGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardReportMainGUID)]
		public System.Guid StandardReportMainGUID { get; set; }
        [Column(SchemaDef.FdStandardReportScheduleGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardReportScheduleGUID)]
		public System.Guid StandardReportScheduleGUID { get; set; }
        [Column(SchemaDef.FdStandardReportProcessDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardReportProcessDate)]
		public System.DateTime StandardReportProcessDate { get; set; }
        [Column(SchemaDef.FdStandardReportProcessStatus)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardReportProcessStatus)]
		public byte StandardReportProcessStatus { get; set; }

		/// <summary>
		/// Make a copy
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}



	public class SchemaDef
	{
		public const string TableOrViewName = "StandardReportProcessMain";
		public const string FdGUID = "GUID";
		public const string FdStandardReportMainGUID = "StandardReportMainGUID";
		public const string FdStandardReportScheduleGUID = "StandardReportScheduleGUID";
		public const string FdStandardReportProcessDate = "Standard_Report_Process_Date";
		public const string FdStandardReportProcessStatus = "Standard_Report_Process_Status";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "StandardReportProcessMain";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string tableColumn = "GUID";
			if (includeTableName)
			{
				tableColumn = "StandardReportProcessMain" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardReportMainGUID(bool includeTableName = false)
		{
			string tableColumn = "StandardReportMainGUID";
			if (includeTableName)
			{
				tableColumn = "StandardReportProcessMain" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardReportScheduleGUID(bool includeTableName = false)
		{
			string tableColumn = "StandardReportScheduleGUID";
			if (includeTableName)
			{
				tableColumn = "StandardReportProcessMain" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardReportProcessDate(bool includeTableName = false)
		{
			string tableColumn = "Standard_Report_Process_Date";
			if (includeTableName)
			{
				tableColumn = "StandardReportProcessMain" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardReportProcessStatus(bool includeTableName = false)
		{
			string tableColumn = "Standard_Report_Process_Status";
			if (includeTableName)
			{
				tableColumn = "StandardReportProcessMain" + "." + tableColumn;
			}
			return tableColumn;
		}
	}

	// ---------------------------------------------------
	// Compare
	// ---------------------------------------------------
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID)
				return false;
			if(first.StandardReportMainGUID != second.StandardReportMainGUID)
				return false;
			if(first.StandardReportScheduleGUID != second.StandardReportScheduleGUID)
				return false;
			if(first.StandardReportProcessDate != second.StandardReportProcessDate)
				return false;
			if(first.StandardReportProcessStatus != second.StandardReportProcessStatus)
				return false;
			return true;		}
	}
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}

}
