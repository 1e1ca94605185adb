/*
 * Returns the AliFileTransferLog table name and its column names, taking the column names from
 * SchemaDef. When the optional flag is true, each Fn method puts "AliFileTransferLog." before the
 * name. No state is kept between calls.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.AliFileTransferLog
{
	public class SchemaName
	{
        public string TableOrViewName()
        {
            return "AliFileTransferLog";
        }
        #region FnFields
        /// <summary>
        /// FnGuid() returns "Guid"; FnGuid(true) returns "AliFileTransferLog.Guid", whose prefix
        /// literal is kept equal to TableOrViewName() by hand.
        /// </summary>
        public string FnGuid(bool includeTableName = false)
		{
            string result = SchemaDef.FdGuid;
            if (includeTableName)
                result = "AliFileTransferLog." + result;
            return result;
		}

        public string FnAliFileTransferGUID(bool includeTableName = false)
		{
            string result = SchemaDef.FdAliFileTransferGUID;
            if (includeTableName)
                result = "AliFileTransferLog." + result;
            return result;
		}

        /// <summary>
        /// Gives the database name "Date_Time", not the DTOBasic property name DateTime.
        /// </summary>
        public string FnDateTime(bool includeTableName = false)
		{
            string result = SchemaDef.FdDateTime;
            if (includeTableName)
                result = "AliFileTransferLog." + result;
            return result;
		}

        public string FnLogType(bool includeTableName = false)
		{
            string result = SchemaDef.FdLogType;
            if (includeTableName)
                result = "AliFileTransferLog." + result;
            return result;
		}

        public string FnMessages(bool includeTableName = false)
		{
            string result = SchemaDef.FdMessages;
            if (includeTableName)
                result = "AliFileTransferLog." + result;
            return result;
		}
        #endregion

    }
}
