/*
 * Holds the column names of the HuntGroupMemberDataSync table in two forms. SchemaDef exposes them
 * as compile-time constants, and SchemaName returns them from instance methods that can prefix the
 * table name for qualified references. Most columns come in pairs, a plain one and a copy with a
 * _CAIRS suffix, and every column is listed in both classes. Renaming a column or the table
 * therefore means editing the constant, the method's literal and every "HuntGroupMemberDataSync."
 * prefix by hand.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.HuntGroupMemberDataSync
{
    /// <summary>
    /// The members are const, so the compiler inlines their values into callers and they can be
    /// used in attribute arguments and switch cases. A change to a value only reaches callers after
    /// they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "HuntGroupMemberDataSync";
        public const string FdGUID = "GUID";
        public const string FdSyncProjectGUID = "SyncProjectGUID";
        public const string FdProcessingState = "Processing_State";
        public const string FdRecordState = "Record_State";
        public const string FdStatus = "Status";
        public const string FdSwitchHuntGroupMemberGUID = "SwitchHuntGroupMemberGUID";
        /// <summary>
        /// The member name drops the underscore (GUIDCAIRS) while the column keeps it (GUID_CAIRS).
        /// The same applies to Member_CAIRS and Position_CAIRS below.
        /// </summary>
        public const string FdSwitchHuntGroupMemberGUIDCAIRS = "SwitchHuntGroupMemberGUID_CAIRS";
        public const string FdDirectoryHuntGroupGUID = "DirectoryHuntGroupGUID";
        public const string FdDirectoryHuntGroupGUIDCAIRS = "DirectoryHuntGroupGUID_CAIRS";
        public const string FdMember = "Member";
        public const string FdMemberCAIRS = "Member_CAIRS";
        public const string FdPosition = "Position";
        public const string FdPositionCAIRS = "Position_CAIRS";
    }
    /// <summary>
    /// The methods are instance methods, not static ones. In this document's table files,
    /// SchemaName is the second type argument passed to InstanceTableQuery.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            // Repeats SchemaDef.TableOrViewName as a separate literal, so the two must be kept
            // equal by hand.
            return "HuntGroupMemberDataSync";
        }
        /// <summary>
        /// With the default false it returns "GUID". With true it returns
        /// "HuntGroupMemberDataSync.GUID". The table name is joined with a plain dot, without
        /// quoting or brackets.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = "GUID";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            string fdName = "SyncProjectGUID";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnProcessingState(bool includeTableName = false)
        {
            // The method name FnProcessingState has no underscore, but the returned column name is
            // Processing_State.
            string fdName = "Processing_State";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnRecordState(bool includeTableName = false)
        {
            // Follows the same pattern as Processing_State: FnRecordState returns "Record_State".
            string fdName = "Record_State";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnStatus(bool includeTableName = false)
        {
            string fdName = "Status";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnSwitchHuntGroupMemberGUID(bool includeTableName = false)
        {
            string fdName = "SwitchHuntGroupMemberGUID";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnSwitchHuntGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string fdName = "SwitchHuntGroupMemberGUID_CAIRS";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnDirectoryHuntGroupGUID(bool includeTableName = false)
        {
            string fdName = "DirectoryHuntGroupGUID";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnDirectoryHuntGroupGUIDCAIRS(bool includeTableName = false)
        {
            string fdName = "DirectoryHuntGroupGUID_CAIRS";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnMember(bool includeTableName = false)
        {
            string fdName = "Member";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnMemberCAIRS(bool includeTableName = false)
        {
            string fdName = "Member_CAIRS";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        public string FnPosition(bool includeTableName = false)
        {
            string fdName = "Position";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
        /// <summary>
        /// Like every method here, it builds a new string on each call and ignores any alias the
        /// query gives the table.
        /// </summary>
        public string FnPositionCAIRS(bool includeTableName = false)
        {
            string fdName = "Position_CAIRS";
            if (includeTableName)
            {
                fdName = "HuntGroupMemberDataSync." + fdName;
            }
            return fdName;
        }
    }
}
