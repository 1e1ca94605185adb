/*
 * Names the WorkOrderLogTime table and its seven columns twice: once in the Fields array and once
 * as Field constants in the same order. The two lists are separate literals, so a column change
 * must be made in both.
 */
namespace Unique.Lib.Model.Constant
{
	public static class WorkOrderLogTime
	{
		public const string TableName = "WorkOrderLogTime";
		
		public static readonly string[] Fields = new string[] { 
			"GUID", 
			"WorkOrderGUID", 
			"WorkCenterGUID", 
			"UserGUID", 
			"Description", 
			"Hours_Worked", 
			"Date_Added", 
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string WorkOrderGUID = "WorkOrderGUID";
			public const string WorkCenterGUID = "WorkCenterGUID";
			public const string UserGUID = "UserGUID";
			public const string Description = "Description";
			public const string Hours_Worked = "Hours_Worked";
			public const string Date_Added = "Date_Added";
		}
	}
}
