using System;
using System.Collections.Generic;
using Unique.DTO.Table.RequirednessProfile;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Meta.SystemLibrary
{
    /// <summary>
    /// Reads and writes the stored report metadata and the field settings that reports use.
    /// </summary>
    public static class ReportLibrary
    {
        /// <summary>
        /// The profiles whose requiredness can be set, by name: with enabled 1 the profiles in use,
        /// with 0 the disabled ones.
        /// </summary>
        public static List<RequirednessProfile> QueryRequirednessProfiles(int enabled)
        {
            var sql = Sql.Builder.Append("WHERE Disabled = @0", enabled == 0).Append("ORDER BY Profile_Name");
            return DatabaseCalls.GenericFetch<RequirednessProfile>(sql, false);
        }

        /// <summary>
        /// Stores the caption of a new custom field of the table (a FieldCustomization row).
        /// </summary>
        public static void InsertNewFieldCustomization(string tableName, string fieldName, string customFieldName)
        {
            var insert = Sql.Builder.Append("INSERT INTO FieldCustomization (GUID, Original_Field_Name, Table_Name, Custom_Field_Name) VALUES (@0, @1, @2, @3)",
                Guid.NewGuid(), fieldName, tableName, customFieldName);
            DatabaseCalls.ExecuteSimpleQuery(insert);
        }
    }
}
