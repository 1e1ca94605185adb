/*
 * Returns the ApplicationEventLog table name and its nine column names, reading the column names
 * from the SchemaDef constants. Each Fn method has an optional flag; when the flag is true, the
 * name gets "ApplicationEventLog." in front, for SQL that names more than one table. The class
 * holds no state, so any instance returns the same strings.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ApplicationEventLog
{
	public class SchemaName
	{
        /// <summary>
        /// Returns a literal equal to SchemaDef.TableOrViewName; the two are kept in step by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "ApplicationEventLog";
        }
        #region FnFields
        /// <summary>
        /// FnGUID() returns "GUID"; FnGUID(true) returns "ApplicationEventLog.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
		{
            string result = SchemaDef.FdGUID;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}

        public string FnApplicationName(bool includeTableName = false)
		{
            string result = SchemaDef.FdApplicationName;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}

        /// <summary>
        /// Returns the column name "Log_Date_and_Time", not the property name; with the flag it
        /// becomes "ApplicationEventLog.Log_Date_and_Time".
        /// </summary>
        public string FnLogDateandTime(bool includeTableName = false)
		{
            string result = SchemaDef.FdLogDateandTime;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}

        public string FnMessage(bool includeTableName = false)
		{
            string result = SchemaDef.FdMessage;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}

        public string FnDescription(bool includeTableName = false)
		{
            string result = SchemaDef.FdDescription;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}

        public string FnLocationIdentifier(bool includeTableName = false)
		{
            string result = SchemaDef.FdLocationIdentifier;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}

        public string FnAdditionalInformation(bool includeTableName = false)
		{
            string result = SchemaDef.FdAdditionalInformation;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}

        public string FnErrorDetail(bool includeTableName = false)
		{
            string result = SchemaDef.FdErrorDetail;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}

        /// <summary>
        /// No quoting is added, so the result is inserted into SQL text exactly as written.
        /// </summary>
        public string FnLogLevel(bool includeTableName = false)
		{
            string result = SchemaDef.FdLogLevel;
            if (includeTableName)
                result = "ApplicationEventLog." + result;
            return result;
		}
        #endregion

    }
}
