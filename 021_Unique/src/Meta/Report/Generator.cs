using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Linq;
using Unique.CoreBase.Root.DAOCore;
using Unique.Framework.Security.Model;
using Unique.Meta.Cache;
using Unique.Meta.DBSchema;
using Unique.Utilities;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The server side of running a custom report: reads the report named by the model state,
    /// selects the fields it shows from their sources and puts the rows into the model state as a
    /// DataSet (key "DataSet", one table named by the report), as list actions do.
    /// <para>
    /// Model state read: "Report" (a Report, a FullReportConfig or the report's JSON) or else
    /// "ReportKey" (the key of a stored report); optionally "GUID" (only the row of the first
    /// source with that GUID, e.g. the record a layout shows) and "SearchController_SearchGroup"
    /// (a search group over the report's columns, as a list's search control sends it).
    /// </para>
    /// The report's root source (its primary schema, else the top of the first field's source path) is
    /// the main one; each other source is joined to its parent source by its stored relationship, or
    /// else to a source already in the query through a relationship of their schemas (left outer join, so
    /// the main rows stay). The report's search criteria (SearchRoot), sorts, aggregates (GROUP BY
    /// the other fields), field functions and TopRowCount apply. A column is named
    /// FieldBuilder.Alias(source schema key, field name) ("_2", "_3" ... for a repeat) and captioned
    /// by the field's custom caption, else its caption.
    /// </summary>
    public static class Generator
    {
        public const string ReportModelKey = "Report";
        public const string ReportKeyModelKey = "ReportKey";
        public const string RecordGuidModelKey = "GUID";
        public const string SearchGroupModelKey = "SearchController_SearchGroup";
        public const string DataSetModelKey = "DataSet";

        public static void Run(ModelState modelState, UserPrivileges coreUser)
        {
            Report report = ResolveReport(modelState.HashTable[ReportModelKey], modelState.HashTable[ReportKeyModelKey]);
            modelState.HashTable[DataSetModelKey] = LoadData(report, modelState.HashTable[RecordGuidModelKey],
                modelState.HashTable[SearchGroupModelKey] as Unique.Utilities.Search.Group, 0);
        }

        /// <summary>
        /// The report given (a Report, a FullReportConfig or JSON), else the stored report of the
        /// key; throws when there is neither.
        /// </summary>
        internal static Report ResolveReport(object reportValue, object reportKeyValue)
        {
            if (reportValue is Report)
                return (Report)reportValue;
            if (reportValue is FullReportConfig)
                return ((FullReportConfig)reportValue).Standard;
            string json = reportValue as string;
            if (!string.IsNullOrEmpty(json))
                return Report.DeserializeJSON(json);

            string reportKey = StringManip.ObjectToString(reportKeyValue);
            if (string.IsNullOrEmpty(reportKey))
                throw new ApplicationException("Required modelstate key not provided for the report.  Key = " + ReportKeyModelKey);
            FullReportConfig config = MetadataCache.Instance.FetchReportConfigFromCache(reportKey);
            if (config?.Standard == null)
                throw new ApplicationException("The report could not be found.  Key = " + reportKey);
            return config.Standard;
        }

        /// <summary>
        /// The report's rows in a data set of one table (named by the report's caption or key).
        /// recordGuid (when set) keeps the main source's row of that GUID, searchGroup (when set)
        /// filters the columns; maxRows above 0 keeps that many rows at most.
        /// </summary>
        internal static DataSet LoadData(Report report, object recordGuid, Unique.Utilities.Search.Group searchGroup, int maxRows)
        {
            IDAOManager dao = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder query = dao.CreateCommandBuilder();
            var captions = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            BuildQuery(query, report, recordGuid, searchGroup, maxRows, captions);

            string tableName = !string.IsNullOrEmpty(report.Caption) ? report.Caption : (report.Key ?? "Report");
            using (DbCommand command = query.BuildDbCommand(true))
            {
                DataSet data = dao.FillManager.FillDataSet(command, tableName);
                data.DataSetName = tableName;
                foreach (DataTable table in data.Tables)
                {
                    foreach (DataColumn column in table.Columns.Cast<DataColumn>().Where(c => c.ColumnName.StartsWith(SortColumnPrefix, StringComparison.Ordinal)).ToList())
                        table.Columns.Remove(column);
                    foreach (DataColumn column in table.Columns)
                    {
                        string caption;
                        if (captions.TryGetValue(column.ColumnName, out caption))
                            column.Caption = caption;
                    }
                }
                return data;
            }
        }

        /// <summary>
        /// SELECT [TOP (n)] * FROM (SELECT the display fields [, the sort expressions as __SortN]
        /// FROM the sources [WHERE the report's criteria] [AND main GUID] [GROUP BY]) ReportData
        /// [WHERE the search group over the columns] [ORDER BY __Sort0 ...]. n is the smaller of
        /// the report's TopRowCount and maxRows (those above 0). LoadData drops the __Sort columns.
        /// </summary>
        internal static void BuildQuery(ICommandBuilder query, Report report, object recordGuid, Unique.Utilities.Search.Group searchGroup, int maxRows, Dictionary<string, string> captions)
        {
            List<DisplayField> fields = (report.DisplayFieldList ?? new List<DisplayField>())
                .Where(f => !string.IsNullOrEmpty(f?.Field?.Source?.SchemaKey) && !string.IsNullOrEmpty(f.Field.Definition?.Name))
                .ToList();
            if (!fields.Any())
                throw new ApplicationException("The report has no fields to show.  Report = " + (report.Caption ?? report.Key));

            var sources = new SourceList(report.GetRootSource() ?? fields[0].Field.Source);
            foreach (DisplayField field in fields)
                sources.Add(field.Field.Source);
            List<SortField> sorts = (report.SortFieldList ?? new List<SortField>())
                .Where(f => !string.IsNullOrEmpty(f?.Field?.Source?.SchemaKey) && !string.IsNullOrEmpty(f.Field.Definition?.Name)).ToList();
            foreach (SortField sort in sorts)
                sources.Add(sort.Field.Source);
            AddSearchSources(sources, report.SearchRoot);

            int top = report.TopRowCount.HasValue && report.TopRowCount.Value > 0 ? report.TopRowCount.Value : 0;
            if (maxRows > 0 && (top == 0 || maxRows < top))
                top = maxRows;
            query.AppendRaw(top > 0 ? "SELECT TOP (" + top.ToString() + ") * FROM (SELECT " : "SELECT * FROM (SELECT ");

            bool grouped = fields.Any(f => AggregateOptionList.FromText(f.AggregateOption) != Unique.CAIRS.WPF.SQLAggregateFunction.All);
            var columnNames = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            var groupBy = new List<string>();
            // A field with a CombineOption (the separator text) is joined to the previous
            // column's value (e.g. first and last name in one column) instead of its own column.
            var columns = new List<KeyValuePair<List<string>, List<string>>>();
            Unique.CAIRS.WPF.SQLAggregateFunction previousAggregate = Unique.CAIRS.WPF.SQLAggregateFunction.All;
            var columnAggregates = new List<Unique.CAIRS.WPF.SQLAggregateFunction>();
            var columnAliases = new List<string>();
            foreach (DisplayField field in fields)
            {
                string expression = new FunctionSet(field.Functions).Apply(sources.Column(field.Field));
                Unique.CAIRS.WPF.SQLAggregateFunction aggregate = AggregateOptionList.FromText(field.AggregateOption);
                if (grouped && aggregate == Unique.CAIRS.WPF.SQLAggregateFunction.All)
                    groupBy.Add(expression);
                if (!string.IsNullOrEmpty(field.CombineOption) && columns.Count > 0 &&
                    aggregate == Unique.CAIRS.WPF.SQLAggregateFunction.All && previousAggregate == Unique.CAIRS.WPF.SQLAggregateFunction.All)
                {
                    columns[columns.Count - 1].Key.Add(expression);
                    columns[columns.Count - 1].Value.Add(field.CombineOption);
                    continue;
                }

                string alias = FieldBuilder.Alias(field.Field.Source.SchemaKey, field.Field.Definition.Name);
                string columnName = alias;
                int number = 1;
                while (!columnNames.Add(columnName))
                    columnName = alias + "_" + (++number).ToString();
                captions[columnName] = !string.IsNullOrEmpty(field.CustomCaption) ? field.CustomCaption
                    : !string.IsNullOrEmpty(field.Field.Caption) ? field.Field.Caption
                    : !string.IsNullOrEmpty(field.Field.Definition.Caption) ? field.Field.Definition.Caption : field.Field.Definition.Name;
                columns.Add(new KeyValuePair<List<string>, List<string>>(new List<string> { expression }, new List<string>()));
                columnAggregates.Add(aggregate);
                columnAliases.Add(columnName);
                previousAggregate = aggregate;
            }

            for (int c = 0; c < columns.Count; c++)
            {
                if (c > 0)
                    query.AppendRaw(", ");
                List<string> parts = columns[c].Key;
                List<string> separators = columns[c].Value;
                if (separators.Count == 0)
                {
                    query.AppendRaw(Aggregate(parts[0], columnAggregates[c]), " AS ", Bracket(columnAliases[c]));
                    continue;
                }
                // CONCAT(part0, @0, part1, @1, part2 ...): the separators are parameters.
                var text = new System.Text.StringBuilder("CONCAT(").Append(parts[0]);
                for (int i = 0; i < separators.Count; i++)
                    text.Append(", @").Append(i.ToString()).Append(", ").Append(parts[i + 1]);
                text.Append(") AS ").Append(Bracket(columnAliases[c]));
                query.Append(text.ToString(), separators.Cast<object>().ToArray());
            }
            for (int i = 0; i < sorts.Count; i++)
            {
                query.AppendRaw(", ", Aggregate(new FunctionSet(sorts[i].Functions).Apply(sources.Column(sorts[i].Field)), AggregateOptionList.FromText(sorts[i].AggregateOption)),
                    " AS ", Bracket(SortColumnPrefix + i.ToString()));
            }

            query.AppendRaw(" FROM ", sources.FromClause());

            bool hasWhere = false;
            if (report.SearchRoot != null && report.SearchRoot.HasItems())
            {
                query.AppendRaw(" WHERE (");
                AppendSearchGroup(query, report.SearchRoot, sources);
                query.AppendRaw(")");
                hasWhere = true;
            }
            if (recordGuid != null && recordGuid != DBNull.Value)
                query.Append((hasWhere ? " AND " : " WHERE ") + sources.RootAlias + ".[GUID] = @0", GuidHelper.ObjectToGuid(recordGuid));

            if (groupBy.Any())
                query.AppendRaw(" GROUP BY ", string.Join(", ", groupBy));

            query.AppendRaw(") ReportData");
            if (searchGroup != null)
                query.AddWhereClauseFromSearchGroup(searchGroup, true);
            if (sorts.Any())
                query.AppendRaw(" ORDER BY ", string.Join(", ", sorts.Select((sort, i) => Bracket(SortColumnPrefix + i.ToString()) + (sort.IsDescending ? " DESC" : " ASC"))));
        }

        private const string SortColumnPrefix = "__Sort";

        private static void AddSearchSources(SourceList sources, SearchGroup group)
        {
            if (group == null)
                return;
            foreach (SearchField item in group.Items ?? new List<SearchField>())
            {
                if (!string.IsNullOrEmpty(item?.Field?.Source?.SchemaKey))
                    sources.Add(item.Field.Source);
            }
            foreach (SearchGroup child in group.Groups ?? new List<SearchGroup>())
                AddSearchSources(sources, child);
        }

        /// <summary>
        /// The group's fields and nested groups joined by its operator, each value a parameter.
        /// </summary>
        private static void AppendSearchGroup(ICommandBuilder query, SearchGroup group, SourceList sources)
        {
            string joiner = group.Operator == Unique.Utilities.Search.SearchOperator.OR ? " OR " : " AND ";
            bool first = true;
            string previousExpression = null;
            foreach (SearchField item in (group.Items ?? new List<SearchField>()).Where(i => !string.IsNullOrEmpty(i?.Field?.Source?.SchemaKey)))
            {
                if (!first)
                    query.AppendRaw(joiner);
                string expression = new FunctionSet(item.Functions).Apply(sources.Column(item.Field));
                AppendSearchField(query, item, expression, previousExpression);
                previousExpression = expression;
                first = false;
            }
            foreach (SearchGroup child in (group.Groups ?? new List<SearchGroup>()).Where(g => g.HasItems()))
            {
                if (!first)
                    query.AppendRaw(joiner);
                query.AppendRaw("(");
                AppendSearchGroup(query, child, sources);
                query.AppendRaw(")");
                first = false;
            }
        }

        /// <summary>
        /// One criterion: the field compared by its search type (the Unique.Utilities.SearchTypes
        /// texts, spaces and case ignored: Equal To, Not Equal / !=, Greater Than, Greater or Equal,
        /// Less Than, Less or Equal, Contains, Not Contains, Begins With, Ends With, Matches Pattern
        /// (* and ? as wildcards), Between, Is Empty, Has Data, Match with Previous Field) with its
        /// values as parameters.
        /// </summary>
        private static void AppendSearchField(ICommandBuilder query, SearchField item, string expression, string previousExpression)
        {
            string type = (item.SearchType ?? string.Empty).Trim() == "!=" ? "notequal"
                : new string((item.SearchType ?? string.Empty).Where(char.IsLetterOrDigit).ToArray()).ToLowerInvariant();
            object value = TypedValue(item, item.Value);
            bool isText = string.Equals(item.Field.Definition?.DataType, typeof(string).Name, StringComparison.OrdinalIgnoreCase);
            switch (type)
            {
                case "": case "equalto": case "equals": case "equal":
                    query.Append(expression + " = @0", value); break;
                case "notequal": case "notequalto":
                    query.Append(expression + " <> @0", value); break;
                case "greaterthan":
                    query.Append(expression + " > @0", value); break;
                case "greaterorequal": case "greaterthanorequal": case "greaterthanorequalto":
                    query.Append(expression + " >= @0", value); break;
                case "lessthan":
                    query.Append(expression + " < @0", value); break;
                case "lessorequal": case "lessthanorequal": case "lessthanorequalto":
                    query.Append(expression + " <= @0", value); break;
                case "contains":
                    query.Append(expression + " LIKE @0", "%" + item.Value + "%"); break;
                case "notcontains": case "doesnotcontain":
                    query.Append(expression + " NOT LIKE @0", "%" + item.Value + "%"); break;
                case "beginswith": case "startswith":
                    query.Append(expression + " LIKE @0", item.Value + "%"); break;
                case "endswith":
                    query.Append(expression + " LIKE @0", "%" + item.Value); break;
                case "matchespattern":
                    query.Append(expression + " LIKE @0", (item.Value ?? string.Empty).Replace('*', '%').Replace('?', '_')); break;
                case "between":
                    query.Append(expression + " BETWEEN @0 AND @1", value, TypedValue(item, item.Value2)); break;
                case "isempty":
                    query.AppendRaw(isText ? "(" + expression + " IS NULL OR " + expression + " = '')" : expression + " IS NULL"); break;
                case "hasdata":
                    query.AppendRaw(isText ? "(" + expression + " IS NOT NULL AND " + expression + " <> '')" : expression + " IS NOT NULL"); break;
                case "matchwithpreviousfield":
                    if (previousExpression == null)
                        throw new ApplicationException("The search on " + item.Field.FullyQualifiedName + " matches the previous field, but it is the first of its group.");
                    query.AppendRaw(expression + " = " + previousExpression); break;
                default:
                    throw new ApplicationException("Unknown search type " + item.SearchType + " for " + item.Field.FullyQualifiedName + ".");
            }
        }

        /// <summary>The text value as the field's type (the text itself when it does not convert).</summary>
        private static object TypedValue(SearchField item, string text)
        {
            if (item.Field.Definition == null || text == null)
                return text;
            try
            {
                return item.Field.Definition.CastValue(text) ?? text;
            }
            catch (FormatException)
            {
                return text;
            }
            catch (InvalidCastException)
            {
                return text;
            }
        }

        private static string Aggregate(string expression, Unique.CAIRS.WPF.SQLAggregateFunction aggregate)
        {
            switch (aggregate)
            {
                case Unique.CAIRS.WPF.SQLAggregateFunction.Count: return "COUNT(" + expression + ")";
                case Unique.CAIRS.WPF.SQLAggregateFunction.CountDistinct: return "COUNT(DISTINCT " + expression + ")";
                case Unique.CAIRS.WPF.SQLAggregateFunction.Sum: return "SUM(" + expression + ")";
                case Unique.CAIRS.WPF.SQLAggregateFunction.Avg: return "AVG(" + expression + ")";
                case Unique.CAIRS.WPF.SQLAggregateFunction.Min: return "MIN(" + expression + ")";
                case Unique.CAIRS.WPF.SQLAggregateFunction.Max: return "MAX(" + expression + ")";
                default: return expression;
            }
        }

        /// <summary>
        /// The sources of a report by their identity path (root first, every parent before its
        /// children), each with its alias T0, T1 ... and the join that brings it in.
        /// </summary>
        private sealed class SourceList
        {
            private readonly List<SingleSource> m_sources = new List<SingleSource>();
            private readonly Dictionary<string, string> m_aliases = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

            public SourceList(SingleSource root)
            {
                Add(root);
            }

            public string RootAlias => "T0";

            public void Add(SingleSource source)
            {
                if (source == null || m_aliases.ContainsKey(source.GetIdentityPath()))
                    return;
                // A source whose path starts at the report's root schema without naming it as a
                // parent is the root itself.
                if (source.ParentSource == null && m_sources.Count > 0 && string.Equals(source.SchemaKey, m_sources[0].SchemaKey, StringComparison.OrdinalIgnoreCase) && source.RelationshipToParent == null)
                {
                    m_aliases[source.GetIdentityPath()] = RootAlias;
                    return;
                }
                Add(source.ParentSource);
                m_aliases[source.GetIdentityPath()] = "T" + m_sources.Count.ToString();
                m_sources.Add(source);
            }

            public string Column(FieldBase field)
            {
                return m_aliases[field.Source.GetIdentityPath()] + "." + Bracket(field.Definition.Name);
            }

            public string FromClause()
            {
                var text = new System.Text.StringBuilder();
                text.Append(Bracket(m_sources[0].SchemaKey)).Append(" T0 WITH (NOLOCK)");
                var joinedKeys = new List<string> { m_sources[0].SchemaKey };
                var joinedAliases = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) { { m_sources[0].SchemaKey, "T0" } };
                for (int i = 1; i < m_sources.Count; i++)
                {
                    SingleSource source = m_sources[i];
                    string alias = "T" + i.ToString();
                    text.Append(" LEFT OUTER JOIN ").Append(Bracket(source.SchemaKey)).Append(" ").Append(alias).Append(" WITH (NOLOCK) ON ");
                    if (source.ParentSource != null && source.RelationshipToParent != null)
                        text.Append(RelationshipCondition(source.RelationshipToParent, source.ParentSource.SchemaKey, m_aliases[source.ParentSource.GetIdentityPath()], source.SchemaKey, alias));
                    else if (source.ParentSource != null)
                        text.Append(JoinCondition(source.SchemaKey, alias, new List<string> { source.ParentSource.SchemaKey },
                            new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) { { source.ParentSource.SchemaKey, m_aliases[source.ParentSource.GetIdentityPath()] } }));
                    else
                        text.Append(JoinCondition(source.SchemaKey, alias, joinedKeys, joinedAliases));
                    joinedKeys.Add(source.SchemaKey);
                    if (!joinedAliases.ContainsKey(source.SchemaKey))
                        joinedAliases[source.SchemaKey] = alias;
                }
                return text.ToString();
            }
        }

        /// <summary>
        /// The ON condition of a stored relationship between the parent source and the source
        /// (either may be the relationship's parent table).
        /// </summary>
        private static string RelationshipCondition(ForeignKeyDefinition fk, string parentKey, string parentAlias, string sourceKey, string sourceAlias)
        {
            string fkParentAlias, fkChildAlias;
            if (string.Equals(fk.ParentTableKey, parentKey, StringComparison.OrdinalIgnoreCase))
            {
                fkParentAlias = parentAlias;
                fkChildAlias = sourceAlias;
            }
            else
            {
                fkParentAlias = sourceAlias;
                fkChildAlias = parentAlias;
            }
            return string.Join(" AND ", fk.ParentFieldList.Select((parentField, i) =>
                fkParentAlias + "." + Bracket(parentField) + " = " + fkChildAlias + "." + Bracket(fk.ChildFieldList[i])));
        }

        /// <summary>
        /// The ON condition that ties the source to one of the joined sources, from a relationship
        /// of either schema (parent fields = child fields); throws when none ties them.
        /// </summary>
        private static string JoinCondition(string source, string sourceAlias, List<string> joined, Dictionary<string, string> aliases)
        {
            var relationships = new List<ForeignKeyDefinition>();
            foreach (string schemaKey in joined.Concat(new[] { source }).Distinct(StringComparer.OrdinalIgnoreCase))
            {
                RootDefinition schema = MetadataCache.Instance.FetchSchemaFromCache(schemaKey);
                if (schema != null)
                    relationships.AddRange(schema.GetAllRelationships());
            }

            foreach (string other in joined)
            {
                foreach (ForeignKeyDefinition fk in relationships)
                {
                    if (fk.ParentFieldList == null || fk.ChildFieldList == null || fk.ParentFieldList.Count == 0 || fk.ParentFieldList.Count != fk.ChildFieldList.Count)
                        continue;
                    string parentAlias, childAlias;
                    if (string.Equals(fk.ParentTableKey, other, StringComparison.OrdinalIgnoreCase) && string.Equals(fk.ChildTableKey, source, StringComparison.OrdinalIgnoreCase))
                    {
                        parentAlias = aliases[other];
                        childAlias = sourceAlias;
                    }
                    else if (string.Equals(fk.ParentTableKey, source, StringComparison.OrdinalIgnoreCase) && string.Equals(fk.ChildTableKey, other, StringComparison.OrdinalIgnoreCase))
                    {
                        parentAlias = sourceAlias;
                        childAlias = aliases[other];
                    }
                    else
                    {
                        continue;
                    }
                    return string.Join(" AND ", fk.ParentFieldList.Select((parentField, i) =>
                        parentAlias + "." + Bracket(parentField) + " = " + childAlias + "." + Bracket(fk.ChildFieldList[i])));
                }
            }
            throw new ApplicationException("The report's source " + source + " has no relationship to " + string.Join(", ", joined) + ".");
        }

        private static string Bracket(string name)
        {
            return "[" + name.Replace("]", "]]") + "]";
        }
    }
}
