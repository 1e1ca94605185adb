/*
 * Builds, without running, the Sql statements that read and clear rows of SystemPendingEdit
 * (linked to SystemRecordReference) and SystemPendingNew (linked to SystemNewRecordReference). The
 * private properties build table-qualified column names, so every column in the joined statements
 * names its table. Callers execute the returned Sql. The Add helpers append a WHERE clause, so
 * each is called once, right after the FROM or JOIN text.
 */
namespace Unique.Meta.RecordSystem
{
    using Lib.Model.Global;
    using Lib.NPoco;
    using System;

    public static class PendingRecordQueries
    {
        #region SystemPendingEdit

        /// <summary>
        /// Each property returns a table name, or that name joined to a column with a dot; for
        /// example, SpeFieldName gives SystemPendingEdit.FieldName.
        /// </summary>
        private static string SystemPendingEdit { get => "SystemPendingEdit"; }
        private static string SpeFieldName { get => SystemPendingEdit + ".FieldName"; }
        private static string SpeRefGuid { get => SystemPendingEdit + ".SystemRecordReferenceGUID"; }
        private static string SpeJsonData { get => SystemPendingEdit + ".JSONData"; }
        private static string SpeUserGuid { get => SystemPendingEdit + ".UserGUID"; }
        private static string SpeRootGuid { get => SystemPendingEdit + ".RootGUID"; }
        #endregion
        #region SystemRecordReference
        private static string SystemRecordReference { get => "SystemRecordReference"; }
        private static string SrrGuid { get => SystemRecordReference + ".GUID"; }
        private static string SrrSchemaKey { get => SystemRecordReference + ".SchemaKey"; }
        #endregion
        #region SystemPendingNew
        private static string SystemPendingNew { get => "SystemPendingNew"; }
        private static string SpnFieldName { get => SystemPendingNew + ".FieldName"; }
        private static string SpnRefGuid { get => SystemPendingNew + ".SystemNewRecordReferenceGUID"; }
        private static string SpnSchemaKey { get => SystemPendingNew + ".SchemaKey"; }
        #endregion
        #region SystemNewRecordReference
        private static string SystemNewRecordReference { get => "SystemNewRecordReference"; }
        private static string SnrrGuid { get => SystemNewRecordReference + ".GUID"; }
        private static string SnrrUserGuid { get => SystemNewRecordReference + ".UserGUID"; }
        private static string SnrrParentGuid { get => SystemNewRecordReference + ".ParentGUID"; }
        #endregion

        /// <summary>
        /// Removes every pending edit of one user, across all records.
        /// </summary>
        public static Sql DeletePendingRecordsByUser(Guid userGuid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" 
                DELETE " + SystemPendingEdit + @" 
                WHERE " + SpeUserGuid + @" = @0 ", userGuid);
            return query;
        }

        /// <summary>
        /// Removes one user's pending edit of one field of one record.
        /// </summary>
        public static Sql DeleteSinglePendingEdit(PendingRecordInfo pendingInfo, Guid userGuid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append(" DELETE FROM " + SystemPendingEdit + " ");
            AddPreviousWhereClause(query, pendingInfo, userGuid);
            return query;
        }

        /// <summary>
        /// Reads that same edit with a ColumnId made of the record's schema key, three underscores
        /// and the field name; for example, schema key Person and field Name give Person___Name.
        /// The inner join drops edits whose reference row is missing.
        /// </summary>
        public static Sql GetPreviousCellInfoForEdit(PendingRecordInfo pendingInfo, Guid userGuid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" 
                SELECT CONCAT(" + SrrSchemaKey + @",'___'," + SpeFieldName + @") AS ColumnId, " + SpeJsonData + @" AS OldValueInfo
                FROM " + SystemPendingEdit + @"
                JOIN " + SystemRecordReference + @" ON " + SpeRefGuid + @" = " + SrrGuid + @" ");
            AddPreviousWhereClause(query, pendingInfo, userGuid);
            return query;
        }

        /// <summary>
        /// Filters to one user, one record reference and one field; the three parameters are
        /// numbered within this Append.
        /// </summary>
        public static void AddPreviousWhereClause(Sql query, PendingRecordInfo pendingInfo, Guid userGuid)
        {
            query.Append($@"  
                WHERE " + SpeUserGuid + @" = @0
                AND " + SpeRefGuid + @" = @1
                AND " + SpeFieldName + @" = @2", userGuid, pendingInfo.RecordGuid, pendingInfo.FieldName);
        }

        /// <summary>
        /// Returns the ColumnId in the same SchemaKey___FieldName form, taken here from
        /// SystemPendingNew's own SchemaKey column, for one record and field with no user filter.
        /// </summary>
        public static Sql GetColumnIdForNew(PendingRecordInfo pendingInfo, Guid userGuid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" 
                SELECT CONCAT(" + SpnSchemaKey + @",'___'," + SpnFieldName + @") AS ColumnId
                FROM " + SystemPendingNew + @" ");
            AddWhereClauseForNew(query, pendingInfo);
            return query;
        }

        /// <summary>
        /// Removes the pending value of one field of one new record, for any user.
        /// </summary>
        public static Sql DeleteSinglePendingNew(PendingRecordInfo pendingInfo)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" 
                DELETE FROM " + SystemPendingNew);
            AddWhereClauseForNew(query, pendingInfo);
            return query;
        }

        public static void AddWhereClauseForNew(Sql query, PendingRecordInfo pendingInfo)
        {
            query.Append($@"  
                WHERE " + SpnRefGuid + @" = @0
                AND " + SpnFieldName + @" = @1", pendingInfo.RecordGuid, pendingInfo.FieldName);
        }

        /// <summary>
        /// Removes one user's pending edits under one root record; the root GUID is passed as a
        /// string.
        /// </summary>
        public static Sql CleanPendingTableByRecord(string rootGuid, Guid userGuid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" 
                DELETE FROM " + SystemPendingEdit + @" 
                WHERE " + SpeUserGuid + @" = @0 
                AND " + SpeRootGuid + @" = @1 ", userGuid, rootGuid);
            return query;
        }

        /// <summary>
        /// Deletes only SystemPendingNew rows, chosen by the owning user on the joined reference
        /// row. Run it before DeleteNewRecordRefByUser, since once those reference rows are gone
        /// the join matches nothing.
        /// </summary>
        public static Sql DeletePendingNewByUser(Guid userGuid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" 
                DELETE " + SystemPendingNew + @"
                FROM " + SystemPendingNew + @"
                JOIN " + SystemNewRecordReference + @" ON " + SpnRefGuid + @" = " + SnrrGuid + @"
                WHERE " + SnrrUserGuid + @" = @0 ", userGuid);
            return query;
        }

        public static Sql DeletePendingNewByRecord(string recordGuid)
        {
            Sql query = Sql.Builder.Append(" DELETE " + SystemPendingNew + " FROM ");
            query.Append($" " + SystemPendingNew + @" JOIN " + SystemNewRecordReference + @" ON " + SpnRefGuid + @" = " + SnrrGuid + @" 
                WHERE " + SpnRefGuid + @" = @0  
                    OR " + SnrrParentGuid + @" = @0 ", recordGuid);
            return query;
        }

        public static Sql DeleteNewRecordRefByUser(Guid userGuid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" 
                DELETE " + SystemNewRecordReference + @" 
                WHERE " + SnrrUserGuid + @" = @0 ", userGuid);
            return query;
        }

        /// <summary>
        /// Removes the new record's reference row and those of records whose ParentGUID points at
        /// it; only direct children are matched.
        /// </summary>
        public static Sql DeleteNewRecordReference(string recordGUid)
        {
            Sql query = Sql.Builder.Append("");
            query.Append($@" 
                DELETE " + SystemNewRecordReference + @" 
                WHERE " + SnrrGuid + @" = @0
                    OR " + SnrrParentGuid + @" = @0 ", recordGUid);
            return query;
        }
    }
}
