using System;
using System.Collections.Generic;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// The step of a database update a command belongs to (DbToolSQLSyntax.Query_Type).
    /// </summary>
    public enum QueryType : byte
    {
        DeleteView = 0,
        AlterDatabase = 1,
        Beginning = 2,
        NewTable = 3,
        ForeignKey = 4,
        AlterTable = 5,
        CreateIndex = 6,
        DeleteTable = 7,
        CreateView = 8,
        Finalize = 9
    }

    /// <summary>
    /// What became of a logged command (DbToolSQLSyntax.Status).
    /// </summary>
    public enum SyntaxStatus : byte
    {
        Pending = 0,
        Success = 1,
        Warning = 2,
        Error = 3
    }

    /// <summary>
    /// One command of a database update: its T-SQL (batches may be split by GO lines) and how the
    /// Updater treats it. Two commands are equal when their T-SQL is, so a step runs a command once.
    /// </summary>
    public class SyntaxBuilder
    {
        public SyntaxBuilder(QueryType queryType, string syntax)
        {
            QueryType = queryType;
            SYNTAX = syntax;
            RenameListForMetadataMainRecords = new List<RenameDbSchema>();
            NonFatalErrorText = new List<string>();
            ForeignKeyQueries = new List<SyntaxBuilder>();
        }

        public QueryType QueryType { get; set; }

        public string SYNTAX { get; set; }

        /// <summary>The table or view the command creates or changes.</summary>
        public string ObjectName { get; set; }

        /// <summary>A command that can lose data (dropping or shrinking a column or table).</summary>
        public bool IsRiskyQuery { get; set; }

        public bool SkipUpdateForDeleteDatabase { get; set; }

        /// <summary>After this command the database must be compared again from the start.</summary>
        public bool CommandSetRequiresRecomparison { get; set; }

        public bool RetryCommand { get; set; }

        /// <summary>The metadata keys to rename once the command has run.</summary>
        public List<RenameDbSchema> RenameListForMetadataMainRecords { get; set; }

        /// <summary>Error texts that only make the command end with a warning.</summary>
        public List<string> NonFatalErrorText { get; set; }

        /// <summary>For a new table: the foreign keys to add once every new table exists.</summary>
        public List<SyntaxBuilder> ForeignKeyQueries { get; set; }

        public Guid SyntaxGuid { get; set; }

        public Guid? RelatedImportRecordGuid { get; set; }

        public override bool Equals(object obj)
        {
            SyntaxBuilder other = obj as SyntaxBuilder;
            return other != null && other.QueryType == QueryType && string.Equals(other.SYNTAX, SYNTAX, StringComparison.Ordinal);
        }

        public override int GetHashCode()
        {
            return (SYNTAX ?? string.Empty).GetHashCode() ^ (int)QueryType;
        }

        public override string ToString()
        {
            return SYNTAX;
        }
    }
}
