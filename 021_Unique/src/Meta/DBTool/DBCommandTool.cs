using System;
using System.Data.SqlClient;

namespace Unique.DBCommandTools
{
    /// <summary>
    /// Runs raw T-SQL batches of the database tool on one database. A failure comes back as the
    /// server's message instead of an exception, so the caller can decide whether it is fatal.
    /// </summary>
    public class DBCommandTool
    {
        /// <summary>
        /// Runs a command on the current database (the override connection when one is set), its
        /// values passed as the parameters @0, @1, ...; a failure throws.
        /// </summary>
        public static void INITIALIZE_RUN_RAW_CMD(string cmdText, object[] args = null)
        {
            using (Unique.Lib.Model.Display.CairsSqlServerDB db = new Unique.Lib.Model.Display.CairsSqlServerDB())
            {
                db.Execute(cmdText, args ?? new object[0]);
            }
        }

        private readonly string _connString;

        public DBCommandTool(string connString)
        {
            _connString = connString;
        }

        /// <summary>
        /// Runs one batch (no GO separators) and returns an empty string on success, or the error
        /// message when the batch failed.
        /// </summary>
        public string RUN_RAW_CMD(string cmdText)
        {
            try
            {
                using (SqlConnection conn = new SqlConnection(_connString))
                using (SqlCommand cmd = new SqlCommand(cmdText, conn))
                {
                    conn.Open();
                    cmd.ExecuteNonQuery();
                }
                return string.Empty;
            }
            catch (SqlException e)
            {
                return e.Message;
            }
        }
    }
}
