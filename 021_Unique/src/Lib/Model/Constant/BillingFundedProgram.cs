/*
 * Names the BillingFundedProgram table and its three columns, GUID, Funded_Program and
 * Mission_Funded, as an ordered array and as single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedProgram
   {
		public const string TableName = @"BillingFundedProgram";
		public static readonly string[] Fields = new string[]{@"GUID", @"Funded_Program", @"Mission_Funded"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Funded_Program = @"Funded_Program";	
			public const string Mission_Funded = @"Mission_Funded";
	   }
   }
}
