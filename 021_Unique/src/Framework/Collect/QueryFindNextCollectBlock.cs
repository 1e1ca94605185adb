using System;
using System.Data;
using System.Linq;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.Model.Display;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// Where raw data processing of a collect source resumes: its first raw record (by session,
    /// block and record sequence) after the last processed one of its block.
    /// </summary>
    public static class QueryFindNextCollectBlock
    {
        /// <summary>
        /// The block and sequence of that record, with the GUID of its block's last-processed row
        /// when there is one; null when every record is processed.
        /// </summary>
        public static DTONextRecord LoadNextRecord(Guid collectSourceGuid)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                return db.Fetch<DTONextRecord>("SELECT TOP 1 r.CollectBlockGUID AS CollectBlockGUID, r.Record_Sequence_Number AS RecordSequenceNumber, lp.GUID AS GUID " +
                    "FROM CollectRawRecord r INNER JOIN CollectBlock b ON b.GUID = r.CollectBlockGUID INNER JOIN CollectSession s ON s.GUID = b.CollectSessionGUID " +
                    "LEFT JOIN CollectBlockLastProcessed lp ON lp.CollectBlockGUID = r.CollectBlockGUID " +
                    "WHERE s.CollectSourceGUID = @0 AND (lp.GUID IS NULL OR r.Record_Sequence_Number > lp.Last_Record_Sequence) " +
                    "ORDER BY s.Session_Start_Date, b.Block_Sequence_Number, r.Record_Sequence_Number", collectSourceGuid).FirstOrDefault();
            }
        }
    }

    /// <summary>Reads the stored record that a new row stands for.</summary>
    public static class DataTableLoader
    {
        /// <summary>
        /// The stored row of the schema's table whose unique key (other than the GUID alone) has the
        /// new row's values; null when the schema is not stored, has no such key, or no row fits.
        /// </summary>
        public static DataRow TryLoadMatch(Unique.Meta.DBSchema.RootDefinition schema, DataRow newRow)
        {
            var key = schema?.Table?.UniqueKeyList?.FirstOrDefault(k => k.FieldList.Count > 0 && !(k.FieldList.Count == 1 && k.FieldList[0].FieldName == "GUID")
                && k.FieldList.All(f => newRow.Table.Columns.Contains(f.FieldName)));
            if (key == null)
                return null;
            IDAOManager daoManager = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder cmd = daoManager.CreateCommandBuilder();
            cmd.AddRawSQLText("SELECT * FROM " + newRow.Table.TableName);
            cmd.AddWhereClause();
            bool first = true;
            foreach (var field in key.FieldList)
            {
                if (!first)
                    cmd.AddRawSQLText(" AND ");
                first = false;
                DataColumn col = newRow.Table.Columns[field.FieldName];
                cmd.AddSQLExpression(field.FieldName, "=", newRow[col], Unique.Utilities.Search.DBTypeConverter.ConvertToDbType(col.DataType));
            }
            using (var dbCmd = cmd.BuildDbCommand())
            {
                DataTable dt = daoManager.FillManager.FillDataTable(dbCmd, newRow.Table.TableName);
                return dt.Rows.Count == 0 ? null : dt.Rows[0];
            }
        }
    }
}
