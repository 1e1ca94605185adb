/*
 * Returns the ApplicationAccessAttemptLog table name and its six column names, taking the column
 * names from SchemaDef. Each Fn method has an optional flag that puts
 * "ApplicationAccessAttemptLog." before the name. No state is kept, so results depend only on that
 * flag.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ApplicationAccessAttemptLog
{
	public class SchemaName
	{
        public string TableOrViewName()
        {
            return "ApplicationAccessAttemptLog";
        }
        #region FnFields
        public string FnGUID(bool includeTableName = false)
		{
            string result = SchemaDef.FdGUID;
            if (includeTableName)
                result = "ApplicationAccessAttemptLog." + result;
            return result;
		}

        public string FnApplicationKey(bool includeTableName = false)
		{
            string result = SchemaDef.FdApplicationKey;
            if (includeTableName)
                result = "ApplicationAccessAttemptLog." + result;
            return result;
		}

        /// <summary>
        /// Returns "Attempt_Date_and_Time", or "ApplicationAccessAttemptLog.Attempt_Date_and_Time"
        /// when the flag is true.
        /// </summary>
        public string FnAttemptDateandTime(bool includeTableName = false)
		{
            string result = SchemaDef.FdAttemptDateandTime;
            if (includeTableName)
                result = "ApplicationAccessAttemptLog." + result;
            return result;
		}

        public string FnUserName(bool includeTableName = false)
		{
            string result = SchemaDef.FdUserName;
            if (includeTableName)
                result = "ApplicationAccessAttemptLog." + result;
            return result;
		}

        public string FnLocation(bool includeTableName = false)
		{
            string result = SchemaDef.FdLocation;
            if (includeTableName)
                result = "ApplicationAccessAttemptLog." + result;
            return result;
		}

        /// <summary>
        /// A new column needs a SchemaDef constant and a method of this shape.
        /// </summary>
        public string FnWasAttemptSuccessful(bool includeTableName = false)
		{
            string result = SchemaDef.FdWasAttemptSuccessful;
            if (includeTableName)
                result = "ApplicationAccessAttemptLog." + result;
            return result;
		}
        #endregion

    }
}
