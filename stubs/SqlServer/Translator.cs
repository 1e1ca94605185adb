// Part of the SQL Server stand-in: turns the T-SQL that SQL Server would run into steps for PostgreSQL.
// The batch is parsed by Microsoft.SqlServer.TransactSql.ScriptDom; each statement's tokens are written out
// again in PostgreSQL's dialect, with the parse tree marking what must change (names, types, TOP, hints ...).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn
{
    /// <summary>
    /// Each statement of a batch becomes a Step: ordinary statements are written out again as
    /// PostgreSQL text, and the others become steps for the session to carry out. Several SQL
    /// Server behaviors are dropped or approximated on the way, as the notes below say.
    /// </summary>
    abstract class Step { }

    /// <summary>A statement PostgreSQL runs; the @names are batch variables or command parameters.</summary>
    sealed class SqlStep : Step
    {
        public string Sql;
        public List<string> ColNames;            // SQL Server's names of the result columns, where known
        public List<KeyValuePair<string, string>> Names = new List<KeyValuePair<string, string>>(); // declared names (lower -> as written)
        public Dictionary<string, string> Spelling = new Dictionary<string, string>(); // identifiers as the statement writes them
        public bool Silent;                       // run for its effect only (no reply tokens)
        public bool IsQuery;                      // a SELECT (its DONE counts rows even when empty)
    }
    sealed class IgnoreStep : Step { }
    sealed class CreateDbStep : Step { public string Name; }
    sealed class DropDbStep : Step { public List<string> Names; }
    sealed class UseStep : Step { public string Name; }
    sealed class TranStep : Step { public string Kind; public string Savepoint; }
    sealed class SetStep : Step { public SetOptions Option; public bool On; }
    sealed class IfStep : Step { public SqlStep Cond; public Step Then, Else; }
    sealed class WhileStep : Step { public SqlStep Cond; public Step Body; }
    sealed class BlockStep : Step { public List<Step> Steps = new List<Step>(); }
    sealed class VarStep : Step { public List<string> Vars; public SqlStep Query; public string DeclaredType; }
    sealed class ErrorStep : Step { public int Number; public SqlStep Message; public byte Class = 16; }
    sealed class InsertBulkStep : Step { public string Table; public List<string> Columns; }
    sealed class CollationsStep : Step { public string Table; }
    sealed class CreateProcStep : Step { public string Name, Definition; public bool Replace; }
    sealed class DropProcStep : Step { public List<string> Names; public bool IfExists; }
    sealed class ExecProcStep : Step { public string Name, ReturnVar; public List<(string Param, SqlStep Value, string OutVar)> Args; }
    sealed class DynamicStep : Step { public SqlStep Text; }
    sealed class ReturnStep : Step { public SqlStep Value; }
    sealed class CursorStep : Step { public string Name, Kind; public SqlStep Query; public List<string> Into; public FetchOrientation Fetch; }

    /// <summary>A stored procedure as CREATE PROCEDURE declared it: its parameters and its body.</summary>
    sealed class Procedure
    {
        public List<(string Name, string Type, SqlStep Default, bool Output)> Params = new List<(string, string, SqlStep, bool)>();
        public Step Body;
    }

    sealed class Translator : TSqlFragmentVisitor
    {
        IList<TSqlParserToken> _t;
        readonly Dictionary<int, List<(int End, Func<string> Gen)>> _rep = new Dictionary<int, List<(int, Func<string>)>>();
        readonly HashSet<int> _identTokens = new HashSet<int>(), _funcTokens = new HashSet<int>();
        readonly HashSet<(int, int)> _active = new HashSet<(int, int)>();

        public static List<Step> Translate(string sql)
        {
            var parser = new TSql160Parser(true);
            var frag = parser.Parse(new StringReader(sql), out IList<ParseError> errors);
            if (errors.Count > 0)
            {
                var e = errors[0];
                throw new TdsException(e.Number == 46010 ? 102 : e.Number, e.Message + $" (line {e.Line})", 15);
            }
            var steps = new List<Step>();
            // Batches that GO separates are all run here, while SQL Server itself knows no GO,
            // since only client tools split on it, and refuses it as a syntax error.
            foreach (var batch in ((TSqlScript)frag).Batches)
                foreach (var st in batch.Statements)
                    steps.Add(Placed(st, new Translator { _t = frag.ScriptTokenStream }.Statement(st)));
            return steps;
        }

        // ---- statements -------------------------------------------------------------------------------

        Step Statement(TSqlStatement st)
        {
            switch (st)
            {
                case BeginEndBlockStatement b:
                    var block = new BlockStep();
                    foreach (var s in b.StatementList.Statements) block.Steps.Add(Sub(s));
                    return block;
                case IfStatement i:
                    return new IfStep { Cond = Condition(i.Predicate, i.FirstTokenIndex, i.ThenStatement), Then = Sub(i.ThenStatement), Else = i.ElseStatement == null ? null : Sub(i.ElseStatement) };
                case WhileStatement w:
                    return new WhileStep { Cond = Condition(w.Predicate, w.FirstTokenIndex, w.Statement), Body = Sub(w.Statement) };
                case CreateDatabaseStatement c: return new CreateDbStep { Name = c.DatabaseName.Value };
                case DropDatabaseStatement d: return new DropDbStep { Names = d.Databases.Select(x => x.Value).ToList() };
                case UseStatement u: return new UseStep { Name = u.DatabaseName.Value };
                case BeginTransactionStatement _: return new TranStep { Kind = "BEGIN" };
                case CommitTransactionStatement _: return new TranStep { Kind = "COMMIT" };
                case RollbackTransactionStatement r:
                    return new TranStep { Kind = "ROLLBACK", Savepoint = r.Name?.Identifier?.Value };
                case SaveTransactionStatement s: return new TranStep { Kind = "SAVE", Savepoint = s.Name?.Identifier?.Value };
                case PredicateSetStatement p:
                    if ((p.Options & (SetOptions.NoCount | SetOptions.FmtOnly | SetOptions.NoBrowsetable)) != 0) return new SetStep { Option = p.Options, On = p.IsOn };
                    // Any other predicate SET, such as ANSI_NULLS, changes nothing here, where SQL
                    // Server applies it to the session.
                    return new IgnoreStep();
                case SetIdentityInsertStatement si:
                    // IDENTITY_INSERT ON is dropped because identity columns become GENERATED BY
                    // DEFAULT and take explicit values anyway; SQL Server refuses an explicit
                    // identity value while IDENTITY_INSERT is OFF for the table.
                    if (si.IsOn) return new IgnoreStep();
                    Visit(si);
                    return new SqlStep { Sql = "SELECT sys.tds_reseed('" + Emit(si.Table).Replace("'", "''") + "')", Silent = true };
                // file groups and files: kept for the catalog (sys.filegroups, sys.database_files), no data is placed
                case AlterDatabaseAddFileGroupStatement afg:
                    return new SqlStep { Sql = "SELECT sys.tds_add_filegroup(" + Lit(afg.FileGroup.Value) + ")", Silent = true };
                case AlterDatabaseModifyFileGroupStatement mfg when mfg.MakeDefault:
                    return new SqlStep { Sql = "SELECT sys.tds_default_filegroup(" + Lit(mfg.FileGroup.Value) + ")", Silent = true };
                case AlterDatabaseAddFileStatement af when !af.IsLog:
                    {
                        var block7 = new BlockStep();
                        foreach (var fd in af.FileDeclarations)
                            block7.Steps.Add(new SqlStep { Sql = "SELECT sys.tds_add_file(" + FileArgs(fd, true) + ", " + (af.FileGroup == null ? "NULL" : Lit(af.FileGroup.Value)) + ")", Silent = true });
                        return block7;
                    }
                case AlterDatabaseModifyFileStatement mf:
                    return new SqlStep { Sql = "SELECT sys.tds_modify_file(" + FileArgs(mf.FileDeclaration, false) + ")", Silent = true };
                // These statements have no effect here, though SQL Server acts on them: SET
                // ROWCOUNT limits the rows a statement touches or returns, SET TEXTSIZE cuts long
                // values, PRINT sends an informational message, and SET TRANSACTION ISOLATION
                // LEVEL changes locking.
                case SetOnOffStatement _: case SetCommandStatement _: case SetTransactionIsolationLevelStatement _:
                case PrintStatement _: case AlterDatabaseStatement _: case SetRowCountStatement _: case SetTextSizeStatement _:
                case AlterTableConstraintModificationStatement _: case CheckpointStatement _:
                    return new IgnoreStep();
                // logins, users, roles and permissions: the stand-in lets every login in and keeps none of them
                case CreateLoginStatement _: case AlterLoginStatement _: case DropLoginStatement _: case CreateUserStatement _: case AlterUserStatement _:
                case DropUserStatement _: case GrantStatement _: case DenyStatement _: case RevokeStatement _: case CreateRoleStatement _: case AlterRoleStatement _:
                case AlterAuthorizationStatement _:
                    return new IgnoreStep();
                case DeclareVariableStatement dv:
                    {
                        var block2 = new BlockStep();
                        foreach (var e in dv.Declarations)
                        {
                            if (e.DataType is SqlDataTypeReference || e.DataType is UserDataTypeReference)
                            {
                                Walk(e);
                                var type = PgType(e.DataType);
                                block2.Steps.Add(new VarStep
                                {
                                    Vars = new List<string> { e.VariableName.Value.ToLowerInvariant() },
                                    DeclaredType = type,
                                    Query = Query("SELECT CAST(" + (e.Value == null ? "NULL" : Emit(e.Value)) + " AS " + type + ")")
                                });
                            }
                            else throw new TdsException(50000, "Table variables are not supported by the SQL Server stand-in.");
                        }
                        return block2;
                    }
                case SetVariableStatement sv:
                    {
                        Walk(sv);
                        string v = sv.Variable.Name.ToLowerInvariant(), e = Emit(sv.Expression);
                        string op = AssignOp(sv.AssignmentKind);
                        return new VarStep { Vars = new List<string> { v }, Query = Query("SELECT " + (op == null ? e : v + " " + op + " (" + e + ")")) };
                    }
                case SelectStatement sel when sel.QueryExpression is QuerySpecification qs && qs.SelectElements.Any(x => x is SelectSetVariable):
                    {
                        Walk(sel);
                        var vars = new List<string>();
                        foreach (SelectSetVariable ssv in qs.SelectElements.OfType<SelectSetVariable>())
                        {
                            var v = ssv.Variable.Name.ToLowerInvariant();
                            var op = AssignOp(ssv.AssignmentKind);
                            vars.Add(v);
                            Replace(ssv, () => op == null ? Emit(ssv.Expression) : v + " " + op + " (" + Emit(ssv.Expression) + ")");
                        }
                        return new VarStep { Vars = vars, Query = Query(Emit(sel)) };
                    }
                case RaiseErrorStatement re:
                    Walk(re);
                    // The number is always 50000 and only the first argument becomes the text, so
                    // printf-style arguments are not substituted, and a severity above 16 or not
                    // written as a literal becomes 16; SQL Server substitutes the arguments, keeps
                    // the given severity and looks a numeric message up in sys.messages.
                    return new ErrorStep { Number = 50000, Message = Query("SELECT CAST(" + Emit(re.FirstParameter) + " AS text)"), Class = ClassOf(re.SecondParameter) };
                case ThrowStatement th:
                    Walk(th);
                    // An error number given as a variable or expression becomes 50000 here, where
                    // SQL Server throws with the variable's value.
                    return new ErrorStep
                    {
                        Number = th.ErrorNumber is IntegerLiteral n ? int.Parse(n.Value) : 50000,
                        Message = Query(th.Message == null ? "SELECT NULL::text" : "SELECT CAST(" + Emit(th.Message) + " AS text)")
                    };
                case DeclareCursorStatement dc:
                    Walk(dc.CursorDefinition.Select);
                    return new CursorStep { Name = dc.Name.Value.ToLowerInvariant(), Kind = "DECLARE", Query = Query(Emit(dc.CursorDefinition.Select)) };
                case FetchCursorStatement fc:
                    return new CursorStep
                    {
                        Name = fc.Cursor.Name.Value.ToLowerInvariant(), Kind = "FETCH", Fetch = fc.FetchType?.Orientation ?? FetchOrientation.Next,
                        Into = fc.IntoVariables.Select(v => v.Name.ToLowerInvariant()).ToList()
                    };
                case OpenCursorStatement oc: return new CursorStep { Name = oc.Cursor.Name.Value.ToLowerInvariant(), Kind = "OPEN" };
                case CloseCursorStatement cc: return new CursorStep { Name = cc.Cursor.Name.Value.ToLowerInvariant(), Kind = "CLOSE" };
                case DeallocateCursorStatement dc2: return new CursorStep { Name = dc2.Cursor.Name.Value.ToLowerInvariant(), Kind = "DEALLOCATE" };
                case InsertBulkStatement ib:
                    return new InsertBulkStep { Table = ib.To.BaseIdentifier.Value, Columns = ib.ColumnDefinitions.Select(c => c.Column.ColumnIdentifier.Value).ToList() };
                case ExecuteStatement ex:
                    return Execute(ex);
                case AlterTableAlterColumnStatement ac:
                    {
                        Walk(ac);
                        string table = Emit(ac.SchemaObjectName), col = Ident(ac.ColumnIdentifier.Value);
                        var parts = new List<string>();
                        if (ac.DataType != null) parts.Add("ALTER COLUMN " + col + " TYPE " + PgType(ac.DataType) + " USING " + col + "::" + PgType(ac.DataType));
                        if (ac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.NotNull) parts.Add("ALTER COLUMN " + col + " SET NOT NULL");
                        else if (ac.AlterTableAlterColumnOption == AlterTableAlterColumnOption.Null || ac.DataType != null) parts.Add("ALTER COLUMN " + col + " DROP NOT NULL");
                        if (parts.Count == 0) return new IgnoreStep();
                        return new SqlStep { Sql = "ALTER TABLE " + table + " " + string.Join(", ", parts) };
                    }
                case AlterTableAddTableElementStatement aa when aa.Definition.TableConstraints.OfType<DefaultConstraintDefinition>().Any(d => d.Column != null):
                    {
                        Walk(aa);
                        var block3 = new BlockStep();
                        foreach (var d in aa.Definition.TableConstraints.OfType<DefaultConstraintDefinition>())
                            block3.Steps.Add(new SqlStep { Sql = "ALTER TABLE " + Emit(aa.SchemaObjectName) + " ALTER COLUMN " + Ident(d.Column.Value) + " SET DEFAULT " + Emit(d.Expression) });
                        return block3;
                    }
                case CreateTableStatement ct when ct.Definition != null && ct.Definition.ColumnDefinitions.Any(c => c.ComputedColumnExpression != null):
                    {
                        Walk(ct);
                        var computed = ct.Definition.ColumnDefinitions.Where(c => c.ComputedColumnExpression != null).ToList();
                        foreach (var c in computed) DropListItem(c);
                        var create = Query(Emit(ct));
                        Declared(ct, create);
                        var block4 = new BlockStep { Steps = { create } };
                        foreach (var c in computed) block4.Steps.Add(Computed(ct.SchemaObjectName, c));
                        return block4;
                    }
                case AlterTableAddTableElementStatement aa when aa.Definition.TableConstraints.Count == 0
                        && aa.Definition.ColumnDefinitions.All(c => c.ComputedColumnExpression != null):
                    {
                        Walk(aa);
                        var block5 = new BlockStep();
                        foreach (var c in aa.Definition.ColumnDefinitions) block5.Steps.Add(Computed(aa.SchemaObjectName, c));
                        return block5;
                    }
                case AlterViewStatement _: case CreateOrAlterViewStatement _:
                    {
                        // a view that other views read cannot be dropped on PostgreSQL: replace it in place where the columns allow
                        var v = (ViewStatementBody)st;
                        Walk(v);
                        int head = v is AlterViewStatement ? v.FirstTokenIndex : Next(Next(v.FirstTokenIndex));
                        Replace(v.FirstTokenIndex, head, () => "CREATE");
                        var alter = new SqlStep { Sql = "SELECT sys.tds_alter_view(" + Lit(Ident(v.SchemaObjectName.BaseIdentifier.Value)) + ", " + Lit(Emit(v)) + ")", Silent = true };
                        Declared(v, alter);
                        return alter;
                    }
                case DropViewStatement dv:
                    {
                        // SQL Server drops a view that other views read (they fail until it is back); so does sys.tds_drop_view
                        Walk(dv);
                        var block8 = new BlockStep();
                        foreach (var o in dv.Objects)
                            block8.Steps.Add(new SqlStep { Sql = "SELECT sys.tds_drop_view(" + Lit(Emit(o)) + ", " + (dv.IsIfExists ? "true" : "false") + ")", Silent = true });
                        return block8;
                    }
                case DropTableStatement dt:
                    {
                        // SQL Server drops a table that views read (they fail until it is back), not one that foreign keys reference
                        Walk(dt);
                        var block6 = new BlockStep();
                        foreach (var o in dt.Objects)
                            block6.Steps.Add(new SqlStep { Sql = "SELECT sys.tds_drop_table(" + Lit(Emit(o)) + ", " + (dt.IsIfExists ? "true" : "false") + ")", Silent = true });
                        return block6;
                    }
                case CreateIndexStatement ci:
                    {
                        // SQL Server indexes a (schema bound) view, as the product does for unique keys that ignore NULLs;
                        // PostgreSQL can't: sys.tds_create_index puts such an index on the view's one base table
                        Walk(ci);
                        var index = new SqlStep { Sql = "SELECT sys.tds_create_index(" + Lit(Emit(ci.OnName)) + ", " + Lit(Emit(ci)) + ")", Silent = true };
                        Declared(ci, index);
                        return index;
                    }
                case DropIndexStatement di:
                    Walk(di);
                    return new SqlStep { Sql = "DROP INDEX " + (di.IsIfExists ? "IF EXISTS " : "") + string.Join(", ", di.DropIndexClauses.OfType<DropIndexClause>().Select(c => Ident(c.Index.Value))) };
                case ProcedureStatementBody pb when pb is CreateProcedureStatement || pb is AlterProcedureStatement || pb is CreateOrAlterProcedureStatement:
                    return new CreateProcStep
                    {
                        Name = ((ProcedureStatementBody)st).ProcedureReference.Name.BaseIdentifier.Value,
                        Definition = string.Concat(Enumerable.Range(st.FirstTokenIndex, st.LastTokenIndex - st.FirstTokenIndex + 1).Select(k => _t[k].Text)),
                        Replace = !(st is CreateProcedureStatement)
                    };
                case DropProcedureStatement dp:
                    return new DropProcStep { Names = dp.Objects.Select(o => o.BaseIdentifier.Value).ToList(), IfExists = dp.IsIfExists };
                case ReturnStatement rs:
                    Walk(rs);
                    return new ReturnStep { Value = rs.Expression == null ? null : Query("SELECT " + Emit(rs.Expression)) };
                case CreateFunctionStatement _: case CreateTriggerStatement _: case AlterFunctionStatement _: case AlterTriggerStatement _:
                    throw new TdsException(50000, "T-SQL functions and triggers are not supported by the SQL Server stand-in.");
            }
            Walk(st);
            var step = Query(Emit(st));
            step.IsQuery = st is SelectStatement;
            if (st is SelectStatement ss) step.ColNames = ColumnNames(ss.QueryExpression);
            Declared(st, step);
            return step;
        }

        Step Sub(TSqlStatement st) => Placed(st, new Translator { _t = _t }.Statement(st));

        /// <summary>The arguments of sys.tds_add_file / tds_modify_file: name, (physical name,) size in KB, growth, growth in percent.</summary>
        static string FileArgs(FileDeclaration fd, bool physical)
        {
            string Kb(Literal v, MemoryUnit u)
            {
                if (v == null || !decimal.TryParse(v.Value, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, out var n)) return "NULL";
                var kb = u switch { MemoryUnit.Bytes => n / 1024, MemoryUnit.MB => n * 1024, MemoryUnit.GB => n * 1024 * 1024, MemoryUnit.TB => n * 1024 * 1024 * 1024, MemoryUnit.Percent => n, _ => u == MemoryUnit.Unspecified ? n * 1024 : n };
                return ((long)kb).ToString(System.Globalization.CultureInfo.InvariantCulture);
            }
            var name = fd.Options.OfType<NameFileDeclarationOption>().FirstOrDefault(o => !o.IsNewName)?.LogicalFileName?.Value;
            var file = fd.Options.OfType<FileNameFileDeclarationOption>().FirstOrDefault()?.OSFileName?.Value;
            var size = fd.Options.OfType<SizeFileDeclarationOption>().FirstOrDefault();
            var growth = fd.Options.OfType<FileGrowthFileDeclarationOption>().FirstOrDefault();
            return (name == null ? "NULL" : Lit(name)) + (physical ? ", " + (file == null ? "NULL" : Lit(file)) : "")
                + ", " + (size == null ? "NULL" : Kb(size.Size, size.Units)) + ", " + (growth == null ? "NULL" : Kb(growth.GrowthIncrement, growth.Units))
                + ", " + (growth == null ? "NULL" : growth.Units == MemoryUnit.Percent ? "true" : "false");
        }

        /// <summary>Where CREATE TABLE puts a table (the file group it names or the default one) and a key or index
        /// (the file group it names, else where its table is then): recorded for sys.indexes.data_space_id. A clustered
        /// key or index holds the table's rows, so the table goes with it (Setup.sql: sys.tds_place_index).</summary>
        static Step Placed(TSqlStatement st, Step step)
        {
            var places = new List<string>();
            string Group(FileGroupOrPartitionScheme on) => on?.Name?.Value == null ? "NULL" : Lit(on.Name.Value);
            void Place(string name, FileGroupOrPartitionScheme on)
            {
                if (!name.StartsWith("#")) places.Add("SELECT sys.tds_place(" + Lit(PgName(name)) + ", " + Group(on) + ")");
            }
            // clustered NULL: a primary key that names neither, clustered unless its table has a clustered index
            void Index(string name, SchemaObjectName table, FileGroupOrPartitionScheme on, bool? clustered)
            {
                if (table.BaseIdentifier.Value.StartsWith("#")) return;
                places.Add("SELECT sys.tds_place_index(" + (name == null ? "NULL" : Lit(PgName(name))) + ", " + Lit(PgName(table.BaseIdentifier.Value))
                    + ", " + Group(on) + ", " + (clustered == null ? "NULL" : clustered.Value ? "true" : "false") + ")");
            }
            void Keys(SchemaObjectName table, IEnumerable<ConstraintDefinition> constraints)
            {
                foreach (var u in constraints.OfType<UniqueConstraintDefinition>())
                    Index(u.ConstraintIdentifier?.Value, table, u.OnFileGroupOrPartitionScheme, u.Clustered ?? (u.IsPrimaryKey ? (bool?)null : false));
            }
            IEnumerable<ConstraintDefinition> All(TableDefinition d) =>
                d.TableConstraints.Concat(d.ColumnDefinitions.SelectMany(c => c.Constraints));
            // the type a column was declared with, as SQL Server's catalog reports it (Setup.sql: INFORMATION_SCHEMA.COLUMNS)
            void Declared(SchemaObjectName table, Identifier column, DataTypeReference type)
            {
                if (!(type is SqlDataTypeReference t) || table.BaseIdentifier.Value.StartsWith("#")) return;
                places.Add("COMMENT ON COLUMN " + Ident(PgName(table.BaseIdentifier.Value)) + "." + Ident(PgName(column.Value)) + " IS "
                    + Lit(t.SqlDataTypeOption.ToString().ToLowerInvariant() + (t.Parameters.Count == 1 && Lengths.Contains(t.SqlDataTypeOption) ? "(" + t.Parameters[0].Value.ToLowerInvariant() + ")" : "")));
            }
            switch (st)
            {
                case CreateTableStatement ct when ct.Definition != null:
                    Place(ct.SchemaObjectName.BaseIdentifier.Value, ct.OnFileGroupOrPartitionScheme);
                    Keys(ct.SchemaObjectName, All(ct.Definition));
                    foreach (var c in ct.Definition.ColumnDefinitions) Declared(ct.SchemaObjectName, c.ColumnIdentifier, c.DataType);
                    break;
                case AlterTableAddTableElementStatement a:
                    Keys(a.SchemaObjectName, All(a.Definition));
                    foreach (var c in a.Definition.ColumnDefinitions) Declared(a.SchemaObjectName, c.ColumnIdentifier, c.DataType);
                    break;
                case AlterTableAlterColumnStatement ac:
                    Declared(ac.SchemaObjectName, ac.ColumnIdentifier, ac.DataType);
                    break;
                case CreateIndexStatement ci:
                    Index(ci.Name.Value, ci.OnName, ci.OnFileGroupOrPartitionScheme, ci.Clustered == true);
                    break;
                case ViewStatementBody v:
                    // the T-SQL text the view was made with, as SQL Server's catalog reports it (Setup.sql: sys.sql_modules, INFORMATION_SCHEMA.VIEWS)
                    places.Add("COMMENT ON VIEW " + Ident(PgName(v.SchemaObjectName.BaseIdentifier.Value)) + " IS "
                        + Lit(string.Concat(Enumerable.Range(st.FirstTokenIndex, st.LastTokenIndex - st.FirstTokenIndex + 1).Select(k => st.ScriptTokenStream[k].Text))));
                    break;
            }
            if (places.Count == 0) return step;
            var block = new BlockStep { Steps = { step } };
            foreach (var p in places) block.Steps.Add(new SqlStep { Sql = p, Silent = true });
            return block;
        }

        static readonly HashSet<SqlDataTypeOption> Lengths = new HashSet<SqlDataTypeOption>
            { SqlDataTypeOption.Char, SqlDataTypeOption.VarChar, SqlDataTypeOption.NChar, SqlDataTypeOption.NVarChar, SqlDataTypeOption.Binary, SqlDataTypeOption.VarBinary };

        /// <summary>A name as PostgreSQL keeps it: lower case, cut to 63 bytes (SQL Server takes 128 characters).</summary>
        public static string PgName(string name)
        {
            var l = name.ToLowerInvariant();
            if (Encoding.UTF8.GetByteCount(l) <= 63) return l;
            int n = l.Length;
            while (Encoding.UTF8.GetByteCount(l.Substring(0, n)) > 63) n--;
            return l.Substring(0, n);
        }

        /// <summary>A computed column: PostgreSQL stores it as a generated column of the type its expression gives.</summary>
        static string Lit(string x) => "'" + x.Replace("'", "''") + "'";

        SqlStep Computed(SchemaObjectName table, ColumnDefinition c)
        {
            var step = new SqlStep
            {
                Sql = "SELECT sys.tds_add_computed(" + Lit(Emit(table)) + ", " + Lit(Ident(c.ColumnIdentifier.Value)) + ", " + Lit(Emit(c.ComputedColumnExpression)) + ")",
                Silent = true
            };
            step.Names.Add(new KeyValuePair<string, string>(c.ColumnIdentifier.Value.ToLowerInvariant(), c.ColumnIdentifier.Value));
            return step;
        }

        /// <summary>Leaves an element out of a comma-separated list.</summary>
        void DropListItem(TSqlFragment f)
        {
            int prev = Prev(f.FirstTokenIndex), next = Next(f.LastTokenIndex);
            if (Is(prev, ",")) Replace(prev, f.LastTokenIndex, () => "");
            else if (Is(next, ",")) Replace(f.FirstTokenIndex, next, () => "");
            else Replace(f, () => "");
        }

        /// <summary>Reads a stored procedure's definition (CREATE/ALTER PROCEDURE text).</summary>
        public static Procedure ParseProcedure(string definition)
        {
            var frag = new TSql160Parser(true).Parse(new StringReader(definition), out IList<ParseError> errors);
            if (errors.Count > 0) throw new TdsException(102, errors[0].Message, 15);
            var body = ((TSqlScript)frag).Batches.SelectMany(b => b.Statements).OfType<ProcedureStatementBody>().First();
            var proc = new Procedure();
            foreach (var p in body.Parameters)
            {
                var t = new Translator { _t = frag.ScriptTokenStream };
                if (p.Value != null) t.Walk(p.Value);
                proc.Params.Add((p.VariableName.Value.ToLowerInvariant(), t.PgType(p.DataType),
                    p.Value == null ? null : t.Query("SELECT CAST(" + t.Emit(p.Value) + " AS " + t.PgType(p.DataType) + ")"), p.Modifier == ParameterModifier.Output));
            }
            var block = new BlockStep();
            foreach (var st in body.StatementList?.Statements ?? new List<TSqlStatement>()) block.Steps.Add(new Translator { _t = frag.ScriptTokenStream }.Statement(st));
            proc.Body = block;
            return proc;
        }

        /// <summary>The test of IF/WHILE: the tokens between the keyword and the statement it governs.</summary>
        SqlStep Condition(BooleanExpression pred, int keyword, TSqlStatement body)
        {
            Walk(pred);
            return Query("SELECT CASE WHEN " + Emit(Next(keyword), Prev(body.FirstTokenIndex)) + " THEN 1 ELSE 0 END");
        }

        static readonly System.Runtime.CompilerServices.ConditionalWeakTable<IList<TSqlParserToken>, Dictionary<string, string>> Spellings =
            new System.Runtime.CompilerServices.ConditionalWeakTable<IList<TSqlParserToken>, Dictionary<string, string>>();

        SqlStep Query(string sql)
        {
            var spelling = Spellings.GetValue(_t, tokens =>
            {
                var d = new Dictionary<string, string>();
                foreach (var tk in tokens)
                    if (tk.TokenType == TSqlTokenType.Identifier || tk.TokenType == TSqlTokenType.QuotedIdentifier || tk.TokenType == TSqlTokenType.AsciiStringOrQuotedIdentifier)
                    {
                        var name = Unquote(tk);
                        d[name.ToLowerInvariant()] = name;
                    }
                return d;
            });
            return new SqlStep { Sql = sql, Spelling = spelling };
        }

        static string AssignOp(AssignmentKind k) => k switch
        {
            AssignmentKind.AddEquals => "+", AssignmentKind.SubtractEquals => "-", AssignmentKind.MultiplyEquals => "*", AssignmentKind.DivideEquals => "/", _ => null
        };

        static byte ClassOf(ScalarExpression e) => e is IntegerLiteral i ? (byte)Math.Min(int.Parse(i.Value), 16) : (byte)16;

        Step Execute(ExecuteStatement ex)
        {
            if (ex.ExecuteSpecification.ExecutableEntity is ExecutableProcedureReference pr && pr.ProcedureReference?.ProcedureReference != null)
            {
                string name = pr.ProcedureReference.ProcedureReference.Name.BaseIdentifier.Value;
                var args = pr.Parameters.Select(p => p.ParameterValue as StringLiteral).ToList();
                if (name.StartsWith("sp_tablecollations", StringComparison.OrdinalIgnoreCase) && args.Count > 0 && args[0] != null)
                    return new CollationsStep { Table = LastPart(args[0].Value) };
                // Like the login and permission statements, these procedures change nothing here,
                // while SQL Server applies the membership or access they grant.
                if (SecurityProcedures.Contains(name)) return new IgnoreStep();
                if (name.Equals("sp_rename", StringComparison.OrdinalIgnoreCase) && args.Count >= 2 && args.Take(2).All(a => a != null))
                {
                    var parts = args[0].Value.Split('.').Select(p => p.Trim('[', ']')).ToArray();
                    string kind = args.Count > 2 ? args[2]?.Value ?? "" : "", newName = args[1].Value;
                    var step = new SqlStep();
                    if (kind.Equals("COLUMN", StringComparison.OrdinalIgnoreCase))
                        step.Sql = "ALTER TABLE " + Ident(parts[parts.Length - 2]) + " RENAME COLUMN " + Ident(parts[parts.Length - 1]) + " TO " + Ident(newName);
                    else if (kind.Equals("INDEX", StringComparison.OrdinalIgnoreCase))
                        step.Sql = "ALTER INDEX " + Ident(parts[parts.Length - 1]) + " RENAME TO " + Ident(newName);
                    else
                        step.Sql = "ALTER TABLE " + Ident(parts[parts.Length - 1]) + " RENAME TO " + Ident(newName);
                    step.Names.Add(new KeyValuePair<string, string>(newName.ToLowerInvariant(), newName));
                    return step;
                }
                Walk(ex);
                return new ExecProcStep
                {
                    Name = name,
                    ReturnVar = ex.ExecuteSpecification.Variable?.Name.ToLowerInvariant(),
                    Args = pr.Parameters.Select(p => (p.Variable?.Name.ToLowerInvariant(), Query("SELECT " + Emit(p.ParameterValue)),
                        p.IsOutput && p.ParameterValue is VariableReference v ? v.Name.ToLowerInvariant() : null)).ToList()
                };
            }
            if (ex.ExecuteSpecification.ExecutableEntity is ExecutableStringList list)
            {
                Walk(ex);
                return new DynamicStep { Text = Query("SELECT " + string.Join(" || ", list.Strings.Select(x => "CAST(" + Emit(x) + " AS text)"))) };
            }
            throw new TdsException(50000, "This form of EXECUTE is not supported by the SQL Server stand-in.");
        }

        static readonly HashSet<string> SecurityProcedures = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "sp_addrolemember", "sp_droprolemember", "sp_addsrvrolemember", "sp_grantdbaccess", "sp_grantlogin", "sp_defaultdb", "sp_change_users_login"
        };

        static string LastPart(string name)
        {
            var parts = name.Split('.');
            return parts[parts.Length - 1].Trim('[', ']', '"');
        }

        /// <summary>Names that CREATE/ALTER statements declare, kept so results show them as declared.</summary>
        static void Declared(TSqlStatement st, SqlStep step)
        {
            void Add(string n) { if (n != null) step.Names.Add(new KeyValuePair<string, string>(PgName(n), n)); }
            switch (st)
            {
                case CreateTableStatement ct:
                    Add(ct.SchemaObjectName.BaseIdentifier.Value);
                    foreach (var c in ct.Definition?.ColumnDefinitions ?? new List<ColumnDefinition>()) Add(c.ColumnIdentifier.Value);
                    foreach (var c in ct.Definition?.TableConstraints ?? new List<ConstraintDefinition>()) Add(c.ConstraintIdentifier?.Value);
                    break;
                case ViewStatementBody v:
                    Add(v.SchemaObjectName.BaseIdentifier.Value);
                    foreach (var c in v.Columns) Add(c.Value);
                    if (v.SelectStatement.QueryExpression is QuerySpecification q)
                        foreach (var e in q.SelectElements.OfType<SelectScalarExpression>()) Add(e.ColumnName?.Value);
                    break;
                case AlterTableAddTableElementStatement a:
                    foreach (var c in a.Definition.ColumnDefinitions) Add(c.ColumnIdentifier.Value);
                    foreach (var c in a.Definition.TableConstraints) Add(c.ConstraintIdentifier?.Value);
                    break;
                case CreateIndexStatement ci: Add(ci.Name.Value); break;
            }
        }

        /// <summary>SQL Server's names for the columns of a query, or null where they come from '*'.</summary>
        static List<string> ColumnNames(QueryExpression q)
        {
            while (q is BinaryQueryExpression b) q = b.FirstQueryExpression;
            while (q is QueryParenthesisExpression p) q = p.QueryExpression;
            if (!(q is QuerySpecification qs)) return null;
            var names = new List<string>();
            foreach (var e in qs.SelectElements)
            {
                if (!(e is SelectScalarExpression s)) return null;
                if (s.ColumnName != null) names.Add(s.ColumnName.Value);
                else if (s.Expression is ColumnReferenceExpression c && c.MultiPartIdentifier != null) names.Add(c.MultiPartIdentifier.Identifiers.Last().Value);
                else names.Add("");
            }
            return names;
        }

        // ---- the tree walk: marks what the token writer must change ------------------------------------

        void Walk(TSqlFragment f) => f.Accept(this);

        void Replace(TSqlFragment f, Func<string> gen) => Replace(f.FirstTokenIndex, f.LastTokenIndex, gen);

        void Replace(int first, int last, Func<string> gen)
        {
            if (!_rep.TryGetValue(first, out var list)) _rep[first] = list = new List<(int, Func<string>)>();
            list.Add((last, gen));
        }

        int Prev(int i) { do i--; while (i >= 0 && IsSpace(_t[i])); return i; }
        int Next(int i) { do i++; while (i < _t.Count && IsSpace(_t[i])); return i; }
        static bool IsSpace(TSqlParserToken t) => t.TokenType == TSqlTokenType.WhiteSpace || t.TokenType == TSqlTokenType.SingleLineComment || t.TokenType == TSqlTokenType.MultilineComment;
        bool Is(int i, string text) => i >= 0 && i < _t.Count && string.Equals(_t[i].Text, text, StringComparison.OrdinalIgnoreCase);

        /// <summary>Drops "WITH (options)" around a list of options.</summary>
        void DropOptionList<T>(IList<T> options) where T : TSqlFragment
        {
            if (options == null || options.Count == 0) return;
            int first = Prev(options[0].FirstTokenIndex), last = Next(options[options.Count - 1].LastTokenIndex);
            if (Is(first, "(") && Is(Prev(first), "WITH")) first = Prev(first);
            if (!Is(last, ")")) last = options[options.Count - 1].LastTokenIndex;
            Replace(first, last, () => "");
        }

        void DropWithKeyword(TSqlFragment f, params string[] keywords)
        {
            if (f == null) return;
            int first = Prev(f.FirstTokenIndex);
            if (!keywords.Any(k => Is(first, k))) first = f.FirstTokenIndex;
            Replace(first, f.LastTokenIndex, () => "");
        }

        public override void Visit(Identifier node) => _identTokens.Add(node.FirstTokenIndex);

        public override void Visit(SchemaObjectName node)
        {
            string schema = node.SchemaIdentifier?.Value, name = node.BaseIdentifier?.Value;
            if (name == null) return;
            if (schema != null && schema.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase))
                Replace(node, () => "sys.\"tds_" + name.ToLowerInvariant() + "\"");
            else if (schema != null && schema.Equals("sys", StringComparison.OrdinalIgnoreCase))
                Replace(node, () => "sys." + Ident(name));
            else if (node.DatabaseIdentifier != null || schema != null)
                Replace(node, () => Ident(name));
        }

        public override void Visit(SqlDataTypeReference node) => Replace(node, () => PgType(node));
        public override void Visit(UserDataTypeReference node) => Replace(node, () => PgType(node));
        public override void Visit(XmlDataTypeReference node) => Replace(node, () => "xml");

        public override void Visit(UnqualifiedJoin node)
        {
            if (node.UnqualifiedJoinType == UnqualifiedJoinType.CrossApply)
                Replace(node, () => Emit(node.FirstTableReference) + " CROSS JOIN LATERAL " + Emit(node.SecondTableReference));
            else if (node.UnqualifiedJoinType == UnqualifiedJoinType.OuterApply)
                Replace(node, () => Emit(node.FirstTableReference) + " LEFT JOIN LATERAL " + Emit(node.SecondTableReference) + " ON true");
        }

        public override void Visit(QuerySpecification node)
        {
            if (node.ForClause is XmlForClause xml && node.SelectElements.Count == 1 && node.SelectElements[0] is SelectScalarExpression e && node.FromClause != null
                && xml.Options.Any(o => o.OptionKind == XmlForClauseOptions.Path))
            {
                // FOR XML PATH('') of one unnamed column joins the rows' values into one string ('data()' puts a space between them)
                string sep = e.ColumnName?.Value == "data()" ? " " : "";
                int end = (node.OrderByClause ?? (TSqlFragment)node.ForClause).FirstTokenIndex;
                while (Is(Prev(end), "FOR") || Is(Prev(end), "XML")) end = Prev(end);
                Replace(node, () => "SELECT string_agg(CAST(" + Emit(e.Expression) + " AS text), '" + sep + "'"
                    + (node.OrderByClause != null ? " " + Emit(node.OrderByClause) : "") + ") " + Emit(node.FromClause.FirstTokenIndex, Prev(end)));
                return;
            }
            var top = node.TopRowFilter;
            if (top == null) return;
            if (top.Percent)
            {
                // TOP (100) PERCENT (as views write it) keeps every row
                if (!(top.Expression is IntegerLiteral || top.Expression is ParenthesisExpression) || !Emit(top.Expression).Trim('(', ')', ' ').Equals("100"))
                    throw new TdsException(50000, "TOP ... PERCENT is not supported by the SQL Server stand-in.");
                Replace(top, () => "");
                return;
            }
            Replace(node, () => Emit(node.FirstTokenIndex, top.FirstTokenIndex - 1) + " " + Emit(top.LastTokenIndex + 1, node.LastTokenIndex) + " LIMIT " + Emit(top.Expression));
        }

        // NULLs in a column of a UNION: SQL Server types the column from all branches, PostgreSQL settles two NULLs that meet
        // before a typed branch as text; such a NULL takes the type of the first branch that gives the column a value
        // (that branch's expression over its FROM, no row)
        public override void Visit(BinaryQueryExpression node)
        {
            var leaves = new List<QuerySpecification>();
            void Leaves(QueryExpression q)
            {
                if (q is BinaryQueryExpression b) { Leaves(b.FirstQueryExpression); Leaves(b.SecondQueryExpression); }
                else if (q is QueryParenthesisExpression p) Leaves(p.QueryExpression);
                else if (q is QuerySpecification qs) leaves.Add(qs);
            }
            Leaves(node);
            for (int i = 0; leaves.All(l => i < l.SelectElements.Count); i++)
            {
                var exprs = leaves.Select(l => (l.SelectElements[i] as SelectScalarExpression)?.Expression).ToList();
                var nulls = exprs.OfType<NullLiteral>().ToList();
                int typed = exprs.FindIndex(e => e != null && !(e is NullLiteral));
                if (nulls.Count < 2 || typed < 0) continue;
                var from = leaves[typed].FromClause;
                foreach (var n in nulls) Replace(n, () => "(SELECT " + Emit(exprs[typed]) + (from != null ? " " + Emit(from) : "") + " LIMIT 0)");
            }
        }

        public override void Visit(NamedTableReference node)
        {
            // Table hints such as NOLOCK or UPDLOCK are removed, so the locking that SQL Server
            // would do for them does not happen.
            DropOptionList(node.TableHints);
            var name = node.SchemaObject;
            if (node.Alias == null && name.SchemaIdentifier != null && name.SchemaIdentifier.Value.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase))
                Replace(name, () => "sys.\"tds_" + name.BaseIdentifier.Value.ToLowerInvariant() + "\" AS " + Ident(name.BaseIdentifier.Value));
        }

        public override void Visit(ColumnReferenceExpression node)
        {
            var ids = node.MultiPartIdentifier?.Identifiers;
            if (ids != null && ids.Count >= 3 && ids[ids.Count - 3].Value.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase))
                Replace(node, () => Ident(ids[ids.Count - 2].Value) + "." + Ident(ids[ids.Count - 1].Value));
        }

        public override void Visit(FunctionCall node)
        {
            _funcTokens.Add(node.FunctionName.FirstTokenIndex);
            var name = node.FunctionName.Value.ToLowerInvariant();
            if (Functions.TryGetValue(name, out var pgName)) Replace(node.FunctionName, () => pgName);
            if ((name == "dateadd" || name == "datediff" || name == "datepart" || name == "datename") && node.Parameters.Count > 0)
            {
                var p = node.Parameters[0];
                Replace(p, () => "'" + _t[p.FirstTokenIndex].Text.Trim('[', ']').ToLowerInvariant() + "'");
                // a date given as a number of days counts from 1900-01-01, as DATEADD(dd, DATEDIFF(dd, 0, d), 0) writes it
                foreach (var d in node.Parameters.Skip(name == "dateadd" ? 2 : 1).OfType<IntegerLiteral>())
                    Replace(d, () => "(timestamp '1900-01-01' + interval '1 day' * " + d.Value + ")");
            }
            if (name == "isnull") BlankAsTypeOfOther(node.Parameters);
            if (name == "count" && node.OverClause == null)
                Replace(node, () => "CAST(" + Emit(node) + " AS integer)");
            // CONCAT as || of the texts (NULL as empty): PostgreSQL's concat is not immutable, so a computed
            // column could not use it
            if (name == "concat" && node.Parameters.Count > 0)
                Replace(node, () => "(" + string.Join(" || ", node.Parameters.Select(p => "coalesce(CAST(" + Emit(p) + " AS text), '')")) + ")");
        }

        public override void Visit(CoalesceExpression node) => BlankAsTypeOfOther(node.Expressions);

        // PIVOT over a derived table: the aggregate of the value column for each listed value of the pivot column,
        // grouped by the derived table's other columns
        public override void Visit(PivotedTableReference node)
        {
            Replace(node, () =>
            {
                var src = node.TableReference as QueryDerivedTable;
                if (!(src?.QueryExpression is QuerySpecification spec) || src.Alias == null || node.Alias == null)
                    throw new TdsException(50000, "PIVOT over other than a named derived table is not supported by the SQL Server stand-in.");
                string Last(ColumnReferenceExpression c) => c.MultiPartIdentifier.Identifiers.Last().Value;
                string pivot = Last(node.PivotColumn), value = Last(node.ValueColumns[0]);
                string from = Ident(src.Alias.Value) + ".";
                var groups = spec.SelectElements.OfType<SelectScalarExpression>()
                    .Select(e => e.ColumnName?.Value ?? (e.Expression is ColumnReferenceExpression c ? Last(c) : null))
                    .Where(n => n != null && !n.Equals(pivot, StringComparison.OrdinalIgnoreCase) && !n.Equals(value, StringComparison.OrdinalIgnoreCase))
                    .Select(n => from + Ident(n)).ToList();
                string agg = node.AggregateFunctionIdentifier.Identifiers.Last().Value;
                var pivoted = node.InColumns.Select(v => agg + "(CASE WHEN " + from + Ident(pivot) + " = '" + v.Value.Replace("'", "''") + "' THEN "
                    + from + Ident(value) + " END) AS " + Ident(v.Value));
                return "(SELECT " + string.Join(", ", groups.Concat(pivoted)) + " FROM " + Emit(src)
                    + (groups.Count > 0 ? " GROUP BY " + string.Join(", ", groups) : "") + ") AS " + Ident(node.Alias.Value);
            });
        }

        // '' beside a value takes that value's type, as SQL Server converts it (0 for a number, 1900-01-01 for a date)
        void BlankAsTypeOfOther(IList<ScalarExpression> args)
        {
            var other = args.FirstOrDefault(a => !(a is Literal));
            if (other == null) return;
            foreach (var blank in args.OfType<StringLiteral>().Where(x => x.Value.Length == 0))
                Replace(blank, () => "sys.tds_blank(" + Emit(other) + ")");
        }

        public override void Visit(ConvertCall node)
        {
            Replace(node, () =>
            {
                var type = PgType(node.DataType);
                // A style is honored only when converting to a character type, and then the value
                // is always read as a date and time; SQL Server also uses styles for numbers,
                // money and binary values, and to parse a string into a date, as in
                // CONVERT(datetime, '31/01/2020', 103), which here becomes a plain CAST.
                if (node.Style != null && type == "citext" && Emit(node.Style).Trim('(', ')', ' ') != "0")
                    return "sys.tds_style(CAST(" + Emit(node.Parameter) + " AS timestamp), " + Emit(node.Style) + ")";
                return "CAST(" + Emit(node.Parameter) + " AS " + type + ")";
            });
        }

        /// <summary>
        /// The style is dropped, and PostgreSQL's CAST raises an error on input it can't convert,
        /// where SQL Server's TRY_CONVERT returns NULL.
        /// </summary>
        public override void Visit(TryConvertCall node) => Replace(node, () => "CAST(" + Emit(node.Parameter) + " AS " + PgType(node.DataType) + ")");

        public override void Visit(IIfCall node) =>
            Replace(node, () => "CASE WHEN " + Emit(node.Predicate) + " THEN " + Emit(node.ThenExpression) + " ELSE " + Emit(node.ElseExpression) + " END");

        public override void Visit(SelectScalarExpression node)
        {
            if (node.ColumnName == null) return;
            Replace(node, () => Emit(node.Expression) + " AS " + Ident(node.ColumnName.Value));
        }

        public override void Visit(AssignmentSetClause node)
        {
            if (node.Column?.MultiPartIdentifier != null && node.Column.MultiPartIdentifier.Count > 1)
                Replace(node.Column, () => Ident(node.Column.MultiPartIdentifier.Identifiers.Last().Value));
        }

        public override void Visit(ColumnDefinition node)
        {
            if (node.Collation != null && node.Collation.Value.IndexOf("_CS", StringComparison.OrdinalIgnoreCase) >= 0 && node.DataType != null && PgType(node.DataType) == "citext")
                Replace(node.DataType, () => "text");
            // SQL Server takes a default of another type than its column (uniqueidentifier DEFAULT getdate(),
            // uniqueidentifier DEFAULT 0, tinyint DEFAULT newid()) and converts it only when an insert uses it; PostgreSQL refuses the
            // column. Casting through text keeps both: the table is made, and using such a default fails as
            // it does there. A number on a date column counts days from 1900-01-01, on a binary one it is its 4 bytes,
            // as SQL Server reads them.
            var expr = node.DefaultConstraint?.Expression;
            if (expr == null || node.DataType == null) return;
            var def = expr;
            while (def is ParenthesisExpression pe) def = pe.Expression;
            string type = PgType(node.DataType), baseType = type.Split('(')[0];
            bool dateFunction = (def is FunctionCall fc && DateFunctions.Contains(fc.FunctionName.Value)) || def is ParameterlessCall;
            bool number = def is IntegerLiteral || def is NumericLiteral || (def is UnaryExpression ue && (ue.Expression is IntegerLiteral || ue.Expression is NumericLiteral));
            bool guidFunction = def is FunctionCall g && GuidFunctions.Contains(g.FunctionName.Value);
            if (baseType == "uuid" && !(def is StringLiteral) && !guidFunction
                || dateFunction && !DateOrTextTypes.Contains(baseType)
                || guidFunction && baseType != "uuid" && !DateOrTextTypes.Contains(baseType))
                Replace(expr, () => "(CAST(CAST(" + Emit(expr) + " AS text) AS " + type + "))");
            else if (number && baseType == "bytea")
                Replace(expr, () => "(int4send(CAST(" + Emit(expr) + " AS integer)))");
            else if (number && (baseType == "timestamp" || baseType == "date"))
                Replace(expr, () => "(CAST(TIMESTAMP '1900-01-01' + (" + Emit(expr) + ") * INTERVAL '1 day' AS " + type + "))");
        }

        static readonly HashSet<string> GuidFunctions = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "newid", "newsequentialid" };

        static readonly HashSet<string> DateFunctions = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
            { "getdate", "getutcdate", "sysdatetime", "sysutcdatetime", "sysdatetimeoffset" };

        static readonly HashSet<string> DateOrTextTypes = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
            { "timestamp", "timestamptz", "date", "time", "text", "citext", "varchar", "char", "bpchar", "datetimeoffset" };

        public override void Visit(IdentityOptions node)
        {
            Replace(node, () => "GENERATED BY DEFAULT AS IDENTITY" + (node.IdentitySeed != null
                ? " (START WITH " + Emit(node.IdentitySeed) + " INCREMENT BY " + Emit(node.IdentityIncrement) + ")" : ""));
        }

        public override void Visit(UniqueConstraintDefinition node)
        {
            DropOptionList(node.IndexOptions);
            if (node.Columns.Count == 0) return;
            Replace(node, () => (node.ConstraintIdentifier != null ? "CONSTRAINT " + Ident(node.ConstraintIdentifier.Value) + " " : "")
                + (node.IsPrimaryKey ? "PRIMARY KEY" : "UNIQUE") + " (" + string.Join(", ", node.Columns.Select(c => Emit(c.Column))) + ")");
        }

        public override void Visit(FileGroupOrPartitionScheme node) => DropWithKeyword(node, "ON");

        public override void Visit(CreateTableStatement node)
        {
            DropWithKeyword(node.TextImageOn, "TEXTIMAGE_ON");
            DropOptionList(node.Options);
            // Names starting with ## also become session-local temporary tables, while SQL
            // Server's ## tables are visible to every session.
            if (node.SchemaObjectName.BaseIdentifier.Value.StartsWith("#"))
            {
                int table = Prev(node.SchemaObjectName.FirstTokenIndex);
                Replace(table, table, () => "TEMP TABLE");
            }
        }

        public override void Visit(CreateIndexStatement node) => DropOptionList(node.IndexOptions);

        public override void Visit(SelectStatement node)
        {
            if (node.Into != null && node.Into.BaseIdentifier.Value.StartsWith("#"))
            {
                int into = Prev(node.Into.FirstTokenIndex);
                Replace(into, into, () => "INTO TEMP");
            }
        }

        /// <summary>MERGE: PostgreSQL takes the target only after INTO, which T-SQL leaves out at will.</summary>
        public override void Visit(MergeSpecification node)
        {
            if (Is(node.FirstTokenIndex, "MERGE") && !Is(Next(node.FirstTokenIndex), "INTO")) Replace(node.FirstTokenIndex, node.FirstTokenIndex, () => "MERGE INTO");
        }

        /// <summary>A common table expression that names itself is read by PostgreSQL only after WITH RECURSIVE.</summary>
        public override void Visit(WithCtesAndXmlNamespaces node)
        {
            bool recursive = node.CommonTableExpressions.Any(c => Enumerable.Range(c.QueryExpression.FirstTokenIndex, c.QueryExpression.LastTokenIndex - c.QueryExpression.FirstTokenIndex + 1)
                .Any(i => string.Equals(_t[i].Text, c.ExpressionName.Value, StringComparison.OrdinalIgnoreCase)));
            if (recursive && Is(node.FirstTokenIndex, "WITH")) Replace(node.FirstTokenIndex, node.FirstTokenIndex, () => "WITH RECURSIVE");
        }

        public override void Visit(CreateViewStatement node) => DropOptionList(node.ViewOptions);

        public override void Visit(AlterViewStatement node) => DropOptionList(node.ViewOptions);

        public override void Visit(CreateOrAlterViewStatement node) => DropOptionList(node.ViewOptions);

        public override void Visit(AlterTableAddTableElementStatement node)
        {
            var elements = node.Definition.ColumnDefinitions.Cast<TSqlFragment>().Concat(node.Definition.TableConstraints)
                .OrderBy(e => e.FirstTokenIndex).Skip(1);
            foreach (var e in elements) Replace(e, () => "ADD " + Emit(e));
            // WITH CHECK or WITH NOCHECK is removed, so PostgreSQL validates existing rows against
            // the new constraint, where SQL Server under WITH NOCHECK leaves them unchecked.
            if (node.ExistingRowsCheckEnforcement != ConstraintEnforcement.NotSpecified)
            {
                int with = Next(node.SchemaObjectName.LastTokenIndex);
                if (Is(with, "WITH")) Replace(with, Next(with), () => "");
            }
        }

        // UPDATE t SET ... FROM A t JOIN B ON ... and DELETE t FROM A t JOIN B ON ...: PostgreSQL names the target table
        // once, with the other tables in FROM (UPDATE) or USING (DELETE) and the target's join condition in WHERE.
        public override void Visit(UpdateSpecification node)
        {
            var f = TargetJoin(node.Target, node.FromClause);
            if (f == null) return;
            Replace(node, () => "UPDATE " + f.Value.Head() + " " + Emit(Next(node.Target.LastTokenIndex), Prev(node.FromClause.FirstTokenIndex))
                + f.Value.Tail(" FROM ") + Where(node.WhereClause, f.Value.Join));
        }

        public override void Visit(DeleteSpecification node)
        {
            var f = TargetJoin(node.Target, node.FromClause);
            if (f == null) return;
            Replace(node, () => "DELETE FROM " + f.Value.Head() + f.Value.Tail(" USING ") + Where(node.WhereClause, f.Value.Join));
        }

        string Where(WhereClause where, BooleanExpression join)
        {
            var parts = new List<string>();
            if (join != null) parts.Add("(" + Emit(join) + ")");
            if (where?.SearchCondition != null) parts.Add("(" + Emit(where.SearchCondition) + ")");
            return parts.Count == 0 ? "" : " WHERE " + string.Join(" AND ", parts);
        }

        (Func<string> Head, Func<string, string> Tail, BooleanExpression Join)? TargetJoin(TableReference target, FromClause from)
        {
            if (from == null || from.TableReferences.Count != 1 || !(target is NamedTableReference t)) return null;
            var name = t.SchemaObject.BaseIdentifier.Value;
            bool Match(TableReference r) => r is NamedTableReference n
                && (n.Alias != null ? n.Alias.Value.Equals(name, StringComparison.OrdinalIgnoreCase) : n.SchemaObject.BaseIdentifier.Value.Equals(name, StringComparison.OrdinalIgnoreCase));
            string Head(NamedTableReference n) => Emit(n.SchemaObject) + (n.Alias != null ? " AS " + Ident(n.Alias.Value) : "");
            var top = from.TableReferences[0];
            if (Match(top)) return (() => Head((NamedTableReference)top), _ => "", null);
            var q = top as QualifiedJoin;
            while (q != null && !Match(q.FirstTableReference)) q = q.FirstTableReference as QualifiedJoin;
            if (q == null || q.QualifiedJoinType != QualifiedJoinType.Inner) return null;
            var join = q;
            Replace(join, () => Emit(join.SecondTableReference));
            return (() => Head((NamedTableReference)join.FirstTableReference), kw => kw + Emit(top), join.SearchCondition);
        }

        public override void Visit(InsertSpecification node)
        {
            var output = node.OutputClause;
            if (output == null) return;
            Replace(node, () => Emit(node.FirstTokenIndex, output.FirstTokenIndex - 1) + " " + Emit(output.LastTokenIndex + 1, node.LastTokenIndex)
                + " RETURNING " + string.Join(", ", output.SelectColumns.Select(OutputColumn)));
        }

        string OutputColumn(SelectElement e)
        {
            if (e is SelectScalarExpression s && s.Expression is ColumnReferenceExpression c && c.MultiPartIdentifier?.Count == 2
                && c.MultiPartIdentifier.Identifiers[0].Value.Equals("inserted", StringComparison.OrdinalIgnoreCase))
            {
                var col = Ident(c.MultiPartIdentifier.Identifiers[1].Value);
                return s.ColumnName == null ? col : col + " AS " + Ident(s.ColumnName.Value);
            }
            if (e is SelectStarExpression) return "*";
            return Emit(e);
        }

        // ---- the token writer ---------------------------------------------------------------------------

        string Emit(TSqlFragment f) => Emit(f.FirstTokenIndex, f.LastTokenIndex);

        string Emit(int from, int to)
        {
            var sb = new StringBuilder();
            for (int i = from; i <= to; i++)
            {
                if (_rep.TryGetValue(i, out var list))
                {
                    var r = list.Where(x => x.End <= to && !_active.Contains((i, x.End))).OrderByDescending(x => x.End).FirstOrDefault();
                    if (r.Gen != null)
                    {
                        _active.Add((i, r.End));
                        sb.Append(' ').Append(r.Gen()).Append(' ');
                        _active.Remove((i, r.End));
                        i = r.End;
                        continue;
                    }
                }
                i = Token(sb, i, to);
            }
            return sb.ToString().Trim();
        }

        static readonly Dictionary<string, string> Functions = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            ["count_big"] = "count", ["char"] = "chr", ["nchar"] = "chr", ["unicode"] = "ascii"
        };

        /// <summary>Writes token i (or a few that belong together) and returns the last index used.</summary>
        int Token(StringBuilder sb, int i, int to)
        {
            var tk = _t[i];
            switch (tk.TokenType)
            {
                case TSqlTokenType.WhiteSpace: case TSqlTokenType.SingleLineComment: case TSqlTokenType.MultilineComment:
                    sb.Append(' '); return i;
                case TSqlTokenType.Semicolon: case TSqlTokenType.EndOfFile:
                    return i;
                case TSqlTokenType.Clustered: case TSqlTokenType.NonClustered:
                    return i;
                // A COLLATE clause is skipped along with its collation name, so the comparison
                // keeps the column's own behavior; SQL Server applies the named collation.
                // ColumnDefinition only maps a _CS collation to text.
                case TSqlTokenType.Collate:
                    return Next(i) <= to ? Next(i) : i;
                case TSqlTokenType.Not:
                    if (Is(Next(i), "FOR") && Is(Next(Next(i)), "REPLICATION")) return Next(Next(i));
                    break;
                case TSqlTokenType.UnicodeStringLiteral:
                    sb.Append(tk.Text.Substring(1)); return i;
                case TSqlTokenType.HexLiteral:
                    sb.Append("'\\x").Append(tk.Text.Substring(2)).Append("'::bytea"); return i;
                case TSqlTokenType.Variable:
                    {
                        var v = tk.Text.ToLowerInvariant();
                        switch (v)
                        {
                            case "@@identity": sb.Append("scope_identity()"); break;
                            case "@@spid": sb.Append("pg_backend_pid()"); break;
                            // @@SERVERNAME and @@VERSION give fixed text here, where SQL Server
                            // reports its own name and build.
                            case "@@servername": sb.Append("'localhost'"); break;
                            case "@@version": sb.Append("'SQL Server stand-in on PostgreSQL'"); break;
                            default: sb.Append(v.StartsWith("@@") ? "@tds_" + v.Substring(2) : char.IsDigit(v[1]) ? "@_" + v.Substring(1) : v); break; // @@rowcount, @@trancount, @@error: the session passes them as parameters; @0 becomes @_0, a name PostgreSQL takes
                        }
                        return i;
                    }
                case TSqlTokenType.Identifier: case TSqlTokenType.QuotedIdentifier: case TSqlTokenType.AsciiStringOrQuotedIdentifier:
                    {
                        // "x" (AsciiStringOrQuotedIdentifier) is a name: the parser runs with QUOTED_IDENTIFIER on, as SqlClient sets it
                        var name = Unquote(tk);
                        if (name.Equals("dbo", StringComparison.OrdinalIgnoreCase) && Is(Next(i), ".")) return Next(i);
                        if (tk.TokenType == TSqlTokenType.Identifier && name.Equals("ROWGUIDCOL", StringComparison.OrdinalIgnoreCase)) return i;
                        if (_funcTokens.Contains(i)) { sb.Append(name.ToLowerInvariant()); return i; }
                        if (tk.TokenType == TSqlTokenType.AsciiStringOrQuotedIdentifier && !_identTokens.Contains(i)) { sb.Append(Lit(name)); return i; } // a string (QUOTED_IDENTIFIER OFF)
                        if (_identTokens.Contains(i) || tk.TokenType != TSqlTokenType.Identifier) { sb.Append(Ident(name)); return i; }
                        sb.Append(tk.Text); return i;
                    }
            }
            sb.Append(tk.Text);
            return i;
        }

        static string Unquote(TSqlParserToken tk)
        {
            var s = tk.Text;
            if ((tk.TokenType == TSqlTokenType.QuotedIdentifier || tk.TokenType == TSqlTokenType.AsciiStringOrQuotedIdentifier) && s.Length >= 2)
                return s[0] == '[' ? s.Substring(1, s.Length - 2).Replace("]]", "]") : s.Substring(1, s.Length - 2).Replace("\"\"", "\"");
            return s;
        }

        public static string Ident(string name) => "\"" + name.ToLowerInvariant().Replace("\"", "\"\"") + "\"";

        // ---- data types ---------------------------------------------------------------------------------

        string PgType(DataTypeReference t)
        {
            if (t is SqlDataTypeReference s)
            {
                var p = s.Parameters.Select(x => x.Value).ToList();
                switch (s.SqlDataTypeOption)
                {
                    case SqlDataTypeOption.BigInt: return "bigint";
                    case SqlDataTypeOption.Int: return "integer";
                    case SqlDataTypeOption.SmallInt: return "smallint";
                    case SqlDataTypeOption.TinyInt: return "tinyint";
                    case SqlDataTypeOption.Bit: return "boolean";
                    case SqlDataTypeOption.Decimal: case SqlDataTypeOption.Numeric:
                        return "numeric(" + (p.Count > 0 ? p[0] : "18") + "," + (p.Count > 1 ? p[1] : "0") + ")";
                    case SqlDataTypeOption.Money: return "numeric(19,4)";
                    case SqlDataTypeOption.SmallMoney: return "numeric(10,4)";
                    case SqlDataTypeOption.Float: return p.Count > 0 && int.TryParse(p[0], out var n) && n <= 24 ? "real" : "double precision";
                    case SqlDataTypeOption.Real: return "real";
                    // SQL Server rounds datetime to .000, .003 or .007 seconds, but timestamp(3)
                    // keeps any millisecond, so 12:00:00.001 stays as it is here, while SQL Server
                    // stores 12:00:00.000.
                    case SqlDataTypeOption.DateTime: return "timestamp(3)";
                    // SQL Server rounds smalldatetime to the minute, but timestamp(0) rounds to
                    // the second, so 12:00:29 stays 12:00:29 here, while SQL Server stores 12:00.
                    case SqlDataTypeOption.SmallDateTime: return "timestamp(0)";
                    // A precision such as datetime2(0) or time(0) is dropped, and PostgreSQL keeps
                    // microseconds, where SQL Server keeps up to 100-nanosecond units and rounds
                    // to the declared precision.
                    case SqlDataTypeOption.DateTime2: return "timestamp";
                    case SqlDataTypeOption.Date: return "date";
                    case SqlDataTypeOption.Time: return "time";
                    // timestamptz keeps the instant but not the offset, while SQL Server's
                    // datetimeoffset returns the offset it was given.
                    case SqlDataTypeOption.DateTimeOffset: return "timestamptz";
                    case SqlDataTypeOption.UniqueIdentifier: return "uuid";
                    case SqlDataTypeOption.Binary: case SqlDataTypeOption.VarBinary: case SqlDataTypeOption.Image:
                        // The length is dropped, so binary(n) is not padded with zeros to n bytes,
                        // and a value longer than n is not refused as it is by SQL Server.
                        return "bytea";
                    // a domain over bytea whose columns the server sets on insert and update (Setup.sql)
                    case SqlDataTypeOption.Timestamp: case SqlDataTypeOption.Rowversion:
                        return "rowversion";
                    // Character types lose their length here, so varchar(10) takes 11 characters
                    // without the truncation error that SQL Server raises, and char(n) is not
                    // padded with spaces.
                    default: return "citext";
                }
            }
            var name = ((t as UserDataTypeReference)?.Name.BaseIdentifier.Value ?? "citext").ToLowerInvariant();
            return name == "sysname" ? "citext" : name;
        }
    }
}
