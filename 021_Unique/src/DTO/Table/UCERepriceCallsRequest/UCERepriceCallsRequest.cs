/*
 * Gives the column names of the UCE_RepriceCalls_Request table twice. SchemaDef holds them as
 * compile-time constants, usable where only constants are allowed, such as attribute arguments and
 * switch labels. SchemaName returns them from instance methods that can prefix the table name.
 * Nothing links the two lists, so a column rename has to be made in both.
 */
namespace Unique.DTO.Table.UCERepriceCallsRequest{
	public class SchemaDef
	{
		public const string TableOrViewName = "UCE_RepriceCalls_Request";
		public const string FdGUID = "GUID";
		public const string FdRepriceParameters = "Reprice_Parameters";
		public const string FdDateTime = "Date_Time";
		public const string FdStatus = "Status";
		public const string FdRecordsUpdated = "Records_Updated";
		public const string FdRecordsSkipped = "Records_Skipped";
		public const string FdReportKey = "ReportKey";
		public const string FdMessage = "Message";
	}

	public class SchemaName
	{
		/// <summary>
		/// Returns the same text as SchemaDef.TableOrViewName, so either can be used as the table
		/// name.
		/// </summary>
		public string TableOrViewName(){
			return "UCE_RepriceCalls_Request";
		}


		/// <summary>
		/// Passing true prefixes the table and a dot, so FnStatus(true) returns
		/// "UCE_RepriceCalls_Request.Status" and FnStatus() returns "Status"; the other Fn methods
		/// here behave the same way.
		/// </summary>
		public string FnGUID(bool includeTableName = false){
			string ret = "GUID";
			if (includeTableName) {
				ret = "UCE_RepriceCalls_Request." + ret;
			}
			return ret;
		}

		public string FnRepriceParameters(bool includeTableName = false){
			string ret = "Reprice_Parameters";
			if (includeTableName) {
				ret = "UCE_RepriceCalls_Request." + ret;
			}
			return ret;
		}

		public string FnDateTime(bool includeTableName = false){
			string ret = "Date_Time";
			if (includeTableName) {
				ret = "UCE_RepriceCalls_Request." + ret;
			}
			return ret;
		}

		public string FnStatus(bool includeTableName = false){
			string ret = "Status";
			if (includeTableName) {
				ret = "UCE_RepriceCalls_Request." + ret;
			}
			return ret;
		}

		public string FnRecordsUpdated(bool includeTableName = false){
			string ret = "Records_Updated";
			if (includeTableName) {
				ret = "UCE_RepriceCalls_Request." + ret;
			}
			return ret;
		}

		public string FnRecordsSkipped(bool includeTableName = false){
			string ret = "Records_Skipped";
			if (includeTableName) {
				ret = "UCE_RepriceCalls_Request." + ret;
			}
			return ret;
		}

		public string FnReportKey(bool includeTableName = false){
			string ret = "ReportKey";
			if (includeTableName) {
				ret = "UCE_RepriceCalls_Request." + ret;
			}
			return ret;
		}

		public string FnMessage(bool includeTableName = false){
			string ret = "Message";
			if (includeTableName) {
				ret = "UCE_RepriceCalls_Request." + ret;
			}
			return ret;
		}

	}
}
