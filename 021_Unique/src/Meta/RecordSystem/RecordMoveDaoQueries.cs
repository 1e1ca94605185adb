using Unique.CoreBase.Root.DAOCore;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// The fixed steps of a record move that BaseRecordMove.ExecuteDAOQueries runs, in this order,
    /// around the generated per-table queries, all in one transaction.
    /// </summary>
    public class RecordMoveDaoQueries
    {
        public ICommandBuilder DisconnectDataChangeQuery { get; set; }
        public ICommandBuilder DisconnectTablesQuery { get; set; }
        public ICommandBuilder InitialDataQuery { get; set; }
        public ICommandBuilder AdditionalTablesQuery { get; set; }
        public ICommandBuilder ReconnectQuery { get; set; }
        public ICommandBuilder CleanupQuery { get; set; }
        public ICommandBuilder DataChangeRecordQuery { get; set; }
    }
}
