using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The query of a report with a search, for callers that read its rows themselves (a bulk
    /// delete reads the "Type___GUID" column of each row).
    /// </summary>
    public class ReportBuilder
    {
        public ReportBuilder(Report report, Unique.Utilities.Search.Group searchGroup)
        {
            Report = report ?? throw new ArgumentNullException(nameof(report));
            SearchGroup = searchGroup;
        }

        public Report Report { get; }
        public Unique.Utilities.Search.Group SearchGroup { get; }

        /// <summary>
        /// The database the query reads (the archive, for a restore); empty for the connection's own.
        /// </summary>
        public string ArchiveDatabaseName { get; set; }

        /// <summary>
        /// The report's query as Generator builds it (its fields, sources, criteria, the search and
        /// sorts), run in ArchiveDatabaseName when that is set. firstPageOnly keeps the first
        /// DatabaseCalls.PageSize rows; otherwise every row comes (up to the report's own top count).
        /// </summary>
        public ICommandBuilder BuildReportQuery(bool firstPageOnly)
        {
            IDAOManager dao = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder query = dao.CreateCommandBuilder();
            if (!string.IsNullOrEmpty(ArchiveDatabaseName))
            {
                query.AppendRaw("USE [" + ArchiveDatabaseName.Replace("]", "]]") + "]; ");
            }
            Generator.BuildQuery(query, Report, null, SearchGroup, firstPageOnly ? DatabaseCalls.PageSize : 0,
                new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase));
            return query;
        }
    }
}
