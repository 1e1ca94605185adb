/*
 * Names the BillingCycleHistory table and its 16 columns, as an ordered array and as one constant
 * per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCycleHistory
   {
		public const string TableName = @"BillingCycleHistory";
		/// <summary>
		/// Fields[0] is GUID. Indexes 6 to 13 hold the eight Total_ counters, from
		/// Total_Accounts_Processed to Total_Incomplete_Bills_Rolled_Back. Percentage_Completed
		/// follows at 14 and Failed_On_Account at 15. Only the names are defined here; nothing here
		/// computes counts or percentages.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Requested_Start_Time", @"Status", @"Account_Type", @"Actual_Start_Time", @"Start_Type", @"Total_Accounts_Processed", @"Total_Accounts_In_Cycle", @"Total_Unassigned_Accounts", @"Total_Closed_Or_Suspended_Accounts_Not_Billed", @"Total_Accounts_Already_Current", @"Total_Bills_Succeeded", @"Total_Bills_Failed", @"Total_Incomplete_Bills_Rolled_Back", @"Percentage_Completed", @"Failed_On_Account"};
	   
	   /// <summary>
	   /// The constants are compiled into their callers, so a renamed value reaches other
	   /// assemblies only after they are rebuilt.
	   /// </summary>
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Requested_Start_Time = @"Requested_Start_Time";	
			public const string Status = @"Status";	
			public const string Account_Type = @"Account_Type";	
			public const string Actual_Start_Time = @"Actual_Start_Time";	
			public const string Start_Type = @"Start_Type";	
			public const string Total_Accounts_Processed = @"Total_Accounts_Processed";	
			public const string Total_Accounts_In_Cycle = @"Total_Accounts_In_Cycle";	
			public const string Total_Unassigned_Accounts = @"Total_Unassigned_Accounts";	
			public const string Total_Closed_Or_Suspended_Accounts_Not_Billed = @"Total_Closed_Or_Suspended_Accounts_Not_Billed";	
			public const string Total_Accounts_Already_Current = @"Total_Accounts_Already_Current";	
			public const string Total_Bills_Succeeded = @"Total_Bills_Succeeded";	
			public const string Total_Bills_Failed = @"Total_Bills_Failed";	
			public const string Total_Incomplete_Bills_Rolled_Back = @"Total_Incomplete_Bills_Rolled_Back";	
			public const string Percentage_Completed = @"Percentage_Completed";	
			public const string Failed_On_Account = @"Failed_On_Account";
	   }
   }
}
