using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using CollectRawRecordDTO = Unique.DTO.Table.CollectRawRecord.DTOBasic;
using RawRecordDef = Unique.DTO.Table.CollectRawRecord.SchemaDef;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// MatchSource.LIST.LoadRawData: the raw records a match source is tried on in its editor.
    /// </summary>
    public static class MatchRawDataLoader
    {
        /// <summary>
        /// Takes the raw record the screen names (its GUID under the report alias of
        /// CollectRawRecord.GUID) and gives the raw records of its block from it on, in sequence,
        /// as the first table of "DataSet", with their collection source (CollectSource DTO) under
        /// "CollectSource".
        /// </summary>
        public static void Load(ModelState modelState)
        {
            var schema = new Unique.DTO.Table.CollectRawRecord.SchemaName();
            string idKey = Unique.Meta.Report.FieldBuilder.Alias(schema.TableOrViewName(), schema.FnGUID(false));
            Guid rawGuid = GuidHelper.ObjectToGuid(modelState.HashTable[idKey]);
            CollectRawRecordDTO record = rawGuid == Guid.Empty ? null : CommonQuery<CollectRawRecordDTO>.TrySingle(rawGuid);
            if (record == null)
                throw new ApplicationException("The raw record to load was not found.");

            var block = CommonQuery<Unique.DTO.Table.CollectBlock.DTOBasic>.Single(record.CollectBlockGUID);
            var session = CommonQuery<Unique.DTO.Table.CollectSession.DTOBasic>.Single(block.CollectSessionGUID);
            modelState.HashTable["CollectSource"] = CommonQuery<Unique.DTO.Table.CollectSource.DTOBasic>.Single(session.CollectSourceGUID);

            IDAOManager daoManager = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder cmd = daoManager.CreateCommandBuilder();
            cmd.AddRawSQLText("SELECT * FROM " + RawRecordDef.TableOrViewName);
            cmd.AddWhereClause();
            cmd.AddSQLExpression(RawRecordDef.FdCollectBlockGUID, "=", record.CollectBlockGUID, DbType.Guid);
            cmd.AddRawSQLText(" AND ");
            cmd.AddSQLExpression(RawRecordDef.FdRecordSequenceNumber, ">=", record.RecordSequenceNumber, DbType.Int64);
            cmd.AddRawSQLText(" ORDER BY " + RawRecordDef.FdRecordSequenceNumber);
            using (var dbCmd = cmd.BuildDbCommand())
            {
                DataSet ds = new DataSet();
                ds.Tables.Add(daoManager.FillManager.FillDataTable(dbCmd, RawRecordDef.TableOrViewName));
                modelState.HashTable["DataSet"] = ds;
            }
        }
    }
}
