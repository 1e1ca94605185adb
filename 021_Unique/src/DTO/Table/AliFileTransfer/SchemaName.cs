/*
 * Returns the AliFileTransfer table name and each of its column names as strings, reading the
 * column names from the SchemaDef constants. Each Fn method takes an optional flag; when the flag
 * is set, it puts the table name and a dot before the column name, giving a qualified name for SQL
 * that names several tables. The class keeps no state, so any instance gives the same answers and
 * instances are interchangeable.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.AliFileTransfer
{
	public class SchemaName
	{
        /// <summary>
        /// Returns its own literal, equal to SchemaDef.TableOrViewName, so renaming the table means
        /// changing this string, that constant and the prefix literal in every Fn method below.
        /// </summary>
        public string TableOrViewName()
        {
            return "AliFileTransfer";
        }
        #region FnFields
        /// <summary>
        /// With the default false, FnGUID() returns "GUID"; FnGUID(true) returns
        /// "AliFileTransfer.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
		{
            string result = SchemaDef.FdGUID;
            // The prefix is a literal and not a call to TableOrViewName(), so it has to be kept
            // equal to that name by hand.
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        public string FnInterface911GUID(bool includeTableName = false)
		{
            string result = SchemaDef.FdInterface911GUID;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        public string FnPassthroughDeviceGUID(bool includeTableName = false)
		{
            string result = SchemaDef.FdPassthroughDeviceGUID;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        /// <summary>
        /// Example: FnConnectionTimeoutms(true) gives "AliFileTransfer.Connection_Timeout_ms";
        /// neither part gets any quoting or brackets.
        /// </summary>
        public string FnConnectionTimeoutms(bool includeTableName = false)
		{
            string result = SchemaDef.FdConnectionTimeoutms;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        public string FnPushMode(bool includeTableName = false)
		{
            string result = SchemaDef.FdPushMode;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        public string FnPushPort(bool includeTableName = false)
		{
            string result = SchemaDef.FdPushPort;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        public string FnE911ServerIPAddress(bool includeTableName = false)
		{
            string result = SchemaDef.FdE911ServerIPAddress;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        public string FnLastPushDateTime(bool includeTableName = false)
		{
            string result = SchemaDef.FdLastPushDateTime;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        public string FnLastPushRecordCount(bool includeTableName = false)
		{
            string result = SchemaDef.FdLastPushRecordCount;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        public string FnLastPushStatus(bool includeTableName = false)
		{
            string result = SchemaDef.FdLastPushStatus;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}

        /// <summary>
        /// A new column needs a SchemaDef constant plus a method of this same shape.
        /// </summary>
        public string FnEnableEmailNotifications(bool includeTableName = false)
		{
            string result = SchemaDef.FdEnableEmailNotifications;
            if (includeTableName)
                result = "AliFileTransfer." + result;
            return result;
		}
        #endregion

    }
}
