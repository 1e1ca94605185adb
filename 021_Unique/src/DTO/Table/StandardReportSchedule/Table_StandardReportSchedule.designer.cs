using System;
using Unique.DTO;
using Unique.DTO.Table.StandardReportSchedule;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.StandardReportSchedule
{
	[Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
		, Unique.CoreBase.DTO.GUIDField
		, ISchedule
	{

		#region Schedule interface
		Guid ISchedule.ParentGUID
		{
			get { return this.StandardReportMainGUID; }
			set { this.StandardReportMainGUID = value; }
		}
		ISchedule ISchedule.Copy()
		{
			return (ISchedule) this.Copy();
		}
		public DTOBasic Clone()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
		#endregion // Schedule interface

		[PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }
        [Column(SchemaDef.FdStandardReportMainGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardReportMainGUID)]
		public System.Guid StandardReportMainGUID { get; set; }
        [Column(SchemaDef.FdScheduledStartTime)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdScheduledStartTime)]
		public string ScheduledStartTime { get; set; }
        [Column(SchemaDef.FdScheduledMonth)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdScheduledMonth)]
		public byte ScheduledMonth { get; set; }
        [Column(SchemaDef.FdScheduledDayofMonth)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdScheduledDayofMonth)]
		public byte? ScheduledDayofMonth { get; set; }
        [Column(SchemaDef.FdScheduledDayofWeek)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdScheduledDayofWeek)]
		public byte ScheduledDayofWeek { get; set; }
        [Column(SchemaDef.FdScheduledWeekofMonth)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdScheduledWeekofMonth)]
		public byte ScheduledWeekofMonth { get; set; }
        [Column(SchemaDef.FdRecurrenceSkipCount)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRecurrenceSkipCount)]
		public byte? RecurrenceSkipCount { get; set; }
        [Column(SchemaDef.FdInitialStartDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdInitialStartDate)]
		public System.DateTime InitialStartDate { get; set; }
        [Column(SchemaDef.FdEndByDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdEndByDate)]
		public System.DateTime? EndByDate { get; set; }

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
		public const string TableOrViewName = "StandardReportSchedule";
		public const string FdGUID = "GUID";
		public const string FdStandardReportMainGUID = "StandardReportMainGUID";
		public const string FdScheduledStartTime = "Scheduled_Start_Time";
		public const string FdScheduledMonth = "Scheduled_Month";
		public const string FdScheduledDayofMonth = "Scheduled_Day_of_Month";
		public const string FdScheduledDayofWeek = "Scheduled_Day_of_Week";
		public const string FdScheduledWeekofMonth = "Scheduled_Week_of_Month";
		public const string FdRecurrenceSkipCount = "Recurrence_Skip_Count";
		public const string FdInitialStartDate = "Initial_Start_Date";
		public const string FdEndByDate = "End_By_Date";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "StandardReportSchedule";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string tableColumn = "GUID";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnStandardReportMainGUID(bool includeTableName = false)
		{
			string tableColumn = "StandardReportMainGUID";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnScheduledStartTime(bool includeTableName = false)
		{
			string tableColumn = "Scheduled_Start_Time";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnScheduledMonth(bool includeTableName = false)
		{
			string tableColumn = "Scheduled_Month";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnScheduledDayofMonth(bool includeTableName = false)
		{
			string tableColumn = "Scheduled_Day_of_Month";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnScheduledDayofWeek(bool includeTableName = false)
		{
			string tableColumn = "Scheduled_Day_of_Week";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnScheduledWeekofMonth(bool includeTableName = false)
		{
			string tableColumn = "Scheduled_Week_of_Month";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnRecurrenceSkipCount(bool includeTableName = false)
		{
			string tableColumn = "Recurrence_Skip_Count";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnInitialStartDate(bool includeTableName = false)
		{
			string tableColumn = "Initial_Start_Date";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
			}
			return tableColumn;
		}
		public string FnEndByDate(bool includeTableName = false)
		{
			string tableColumn = "End_By_Date";
			if (includeTableName)
			{
				tableColumn = "StandardReportSchedule" + "." + tableColumn;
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
			if(first.ScheduledStartTime != second.ScheduledStartTime)
				return false;
			if(first.ScheduledMonth != second.ScheduledMonth)
				return false;
			if(first.ScheduledDayofMonth != second.ScheduledDayofMonth)
				return false;
			if(first.ScheduledDayofWeek != second.ScheduledDayofWeek)
				return false;
			if(first.ScheduledWeekofMonth != second.ScheduledWeekofMonth)
				return false;
			if(first.RecurrenceSkipCount != second.RecurrenceSkipCount)
				return false;
			if(first.InitialStartDate != second.InitialStartDate)
				return false;
			if(first.EndByDate != second.EndByDate)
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
