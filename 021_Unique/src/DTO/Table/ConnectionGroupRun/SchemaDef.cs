/*
 * Lists the ConnectionGroupRun table name and its column names as constants in SchemaDef.
 * SchemaName wraps each constant in a method that can prefix the table name. SchemaName is the
 * schema type argument that Query.GetHelper passes to InstanceTableQuery, so its method results
 * are what that helper uses for names.
 */
namespace Unique.DTO.Table.ConnectionGroupRun
{
    /// <summary>
    /// These values must match the Column attribute strings in this namespace's DTOBasic. Four of
    /// them contain underscores that the property names lack.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>テーブル名.</summary>
        public const string TableOrViewName = "ConnectionGroupRun";

        /// <summary>フィールド名.</summary>
        public const string FdGUID = "GUID";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionGroupGUID = "ConnectionGroupGUID";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionGroupRunNumber = "Connection_Group_Run_Number";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionGroupRunIdentifier = "Connection_Group_Run_Identifier";

        /// <summary>フィールド名.</summary>
        public const string FdStartPathNumber = "Start_Path_Number";

        /// <summary>フィールド名.</summary>
        public const string FdEndPathNumber = "End_Path_Number";
    }

    /// <summary>
    /// Holds no state. Each call rebuilds its string from the SchemaDef constants.
    /// </summary>
    public class SchemaName
    {

        /// <summary>テーブル名.</summary>
        public string TableOrViewName()
        {
            // Returns "ConnectionGroupRun", the prefix used by every qualified field name below.
            return Unique.DTO.Table.ConnectionGroupRun.SchemaDef.TableOrViewName;
        }

        /// <summary>フィールド名.</summary>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID(true) returns "ConnectionGroupRun.GUID". Qualifying matters because every
            // table in this document has a GUID key.
            string fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionGroupGUID(bool includeTableName = false)
        {
            // Returns "ConnectionGroupGUID", or "ConnectionGroupRun.ConnectionGroupGUID" when
            // qualified.
            string fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.FdConnectionGroupGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionGroupRunNumber(bool includeTableName = false)
        {
            // Returns the underscored column "Connection_Group_Run_Number", not the property name.
            string fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.FdConnectionGroupRunNumber;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionGroupRunIdentifier(bool includeTableName = false)
        {
            // FnConnectionGroupRunIdentifier(true) gives
            // "ConnectionGroupRun.Connection_Group_Run_Identifier".
            string fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.FdConnectionGroupRunIdentifier;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnStartPathNumber(bool includeTableName = false)
        {
            // Returns "Start_Path_Number", or "ConnectionGroupRun.Start_Path_Number" with true.
            string fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.FdStartPathNumber;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnEndPathNumber(bool includeTableName = false)
        {
            // Returns "End_Path_Number", the column that pairs with Start_Path_Number in the DTO
            // and in Compare.IsMatch.
            string fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.FdEndPathNumber;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroupRun.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
    }
}
