/*
 * Returns the AppearanceByUser table name and its three column names, taken from SchemaDef. When
 * the optional flag is set, each Fn method puts "AppearanceByUser." before the name.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.AppearanceByUser
{
	public class SchemaName
	{
        public string TableOrViewName()
        {
            return "AppearanceByUser";
        }
        #region FnFields
        public string FnGUID(bool includeTableName = false)
		{
            string result = SchemaDef.FdGUID;
            if (includeTableName)
                result = "AppearanceByUser." + result;
            return result;
		}

        /// <summary>
        /// FnUserGUID(true) returns "AppearanceByUser.UserGUID"; here the column name equals the
        /// property name.
        /// </summary>
        public string FnUserGUID(bool includeTableName = false)
		{
            string result = SchemaDef.FdUserGUID;
            if (includeTableName)
                result = "AppearanceByUser." + result;
            return result;
		}

        public string FnAppearance(bool includeTableName = false)
		{
            string result = SchemaDef.FdAppearance;
            if (includeTableName)
                result = "AppearanceByUser." + result;
            return result;
		}
        #endregion

    }
}
