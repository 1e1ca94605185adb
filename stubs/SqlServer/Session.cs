// Part of the SQL Server stand-in: one client connection as SQL Server serves it - login, SQL batches,
// RPC (sp_executesql), transaction manager requests and bulk load - run on a PostgreSQL connection.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using Npgsql;
using NpgsqlTypes;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn
{
    sealed class Session
    {
        readonly Server _server;
        readonly TdsChannel _ch;
        NpgsqlConnection _pg;
        NpgsqlTransaction _tx;
        string _db = "master", _loginDb = "master";
        bool _noCount, _fmtOnly, _keyInfo, _inProc, _typedStrings;
        long _rowCount;
        int _error;
        byte[] _txDescriptor = new byte[8];
        long _nextTx = 1;
        Dictionary<string, object> _vars = new Dictionary<string, object>();
        InsertBulkStep _bulk;
        TokenWriter _out;
        int _lastDone = -1;

        public Session(Server server, Stream stream) { _server = server; _ch = new TdsChannel(stream); }

        public void Run()
        {
            try
            {
                while (true)
                {
                    byte type = _ch.Read(out var payload, out var status);
                    if ((status & 0x18) != 0) Reset();
                    _out = new TokenWriter();
                    _lastDone = -1;
                    switch (type)
                    {
                        case PacketType.PreLogin: PreLogin(); continue;
                        case PacketType.Login7: if (!Login(payload)) return; continue;
                        case PacketType.SqlBatch: Guard(() => Batch(payload)); break;
                        case PacketType.Rpc: Guard(() => Rpc(payload)); break;
                        case PacketType.TransactionManager: Guard(() => TransactionManager(payload)); break;
                        case PacketType.BulkLoad: Guard(() => BulkLoad(payload)); break;
                        case PacketType.Attention: _out.Done(0xFD, 0x20, 0); break;
                        default: throw new IOException("unexpected packet type " + type);
                    }
                    _ch.Send(_out.ToArray());
                }
            }
            catch (EndOfStreamException) { }
            catch (IOException) { }
            finally { _tx?.Dispose(); _pg?.Dispose(); }
        }

        void Reset()
        {
            // Both reset bits lead here. The open transaction is rolled back even when the client
            // asked for a reset that keeps it, which SQL Server does not do. Only NOCOUNT,
            // FMTONLY, browse mode, cursors, temporary tables and the database are put back, while
            // SQL Server restores every session option.
            if (_tx != null) { _tx.Rollback(); _tx = null; }
            _noCount = _fmtOnly = _keyInfo = false;
            _cursors.Clear();
            if (_pg != null) Exec("DISCARD TEMP");
            if (!string.Equals(_db, _loginDb, StringComparison.OrdinalIgnoreCase)) Open(_loginDb);
        }

        // ---- login ----------------------------------------------------------------------------------------

        void PreLogin()
        {
            var data = new List<(byte, byte[])>
            {
                (0, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }), // version
                (1, new byte[] { 2 }),                      // encryption not supported
                (2, new byte[] { 0 }),                      // instance
                (3, new byte[0]),                           // thread id
                (4, new byte[] { 0 }),                      // MARS off
            };
            var ms = new MemoryStream();
            int off = data.Count * 5 + 1;
            foreach (var (t, d) in data) { ms.WriteByte(t); ms.WriteByte((byte)(off >> 8)); ms.WriteByte((byte)off); ms.WriteByte((byte)(d.Length >> 8)); ms.WriteByte((byte)d.Length); off += d.Length; }
            ms.WriteByte(0xFF);
            foreach (var (_, d) in data) ms.Write(d);
            _ch.Send(ms.ToArray());
        }

        bool Login(byte[] p)
        {
            // Only the TDS version, packet size, database and one option flag are read. The login
            // name and password are never checked, so a login succeeds whenever the database
            // opens, while SQL Server authenticates it.
            uint tdsVersion = BitConverter.ToUInt32(p, 4);
            int packetSize = BitConverter.ToInt32(p, 8);
            string Field(int at) => Encoding.Unicode.GetString(p, BitConverter.ToUInt16(p, at), BitConverter.ToUInt16(p, at + 2) * 2);
            string db = Field(68);
            bool ext = (p[27] & 0x10) != 0;
            if ((tdsVersion & 0xFF) < 2 || tdsVersion > 0x74000004) tdsVersion = 0x74000004;
            try
            {
                Open(string.IsNullOrEmpty(db) ? "master" : db);
                _loginDb = _db;
            }
            catch (TdsException e)
            {
                _out.Error(e.Number, e.Message, 14);
                _out.Done(0xFD, TokenWriter.DoneError, 0);
                _ch.Send(_out.ToArray());
                return false;
            }
            _out.EnvChange(1, _db, "master");
            _out.EnvChange(2, "us_english", "");
            _out.EnvChangeBytes(7, TypeInfo.DefaultCollation, new byte[0]);
            _out.LoginAck(tdsVersion);
            if (packetSize >= 512 && packetSize <= 32767) { _out.EnvChange(4, packetSize.ToString(), "4096"); _ch.PacketSize = packetSize; }
            // The feature-extension acknowledgement holds only its terminator, so every feature
            // the client offered is declined, while SQL Server acknowledges the ones it supports.
            if (ext) { _out.W.Write((byte)0xAE); _out.W.Write((byte)0xFF); }
            _out.Done(0xFD, 0, 0, 0);
            _ch.Send(_out.ToArray());
            return true;
        }

        /// <summary>Connects to the PostgreSQL database that stands for a SQL Server database.</summary>
        void Open(string db)
        {
            var conn = _server.Connect(db);
            if (_tx != null) { _tx.Rollback(); _tx = null; }
            _pg?.Dispose();
            _pg = conn;
            _db = db;
        }

        // ---- requests -------------------------------------------------------------------------------------

        static int SkipHeaders(byte[] p) => p.Length >= 4 && BitConverter.ToInt32(p, 0) >= 4 && BitConverter.ToInt32(p, 0) <= p.Length && p.Length >= 22 ? BitConverter.ToInt32(p, 0) : 0;

        void Guard(Action a)
        {
            // Any failure ends the whole request: one error and a DONE with the error bit are
            // sent, and no later statement or RPC in the packet runs. SQL Server carries on with
            // the batch after statement-level errors such as constraint violations. An open
            // transaction stays open, because Savepointed has undone only the failing statement.
            try { a(); }
            catch (Exception e)
            {
                var te = Map(e);
                Console.Error.WriteLine($"error {te.Number}: {te.Message}");
                _out.Error(te.Number, te.Message, te.Class);
                _out.Done(_inProc ? (byte)0xFE : (byte)0xFD, TokenWriter.DoneError, 0);
                _error = te.Number;
                _inProc = false;
                _lastDone = -1;
            }
        }

        static TdsException Map(Exception e)
        {
            if (e is TdsException t) return t;
            if (e is PostgresException pe)
            {
                var m = pe.MessageText;
                switch (pe.SqlState)
                {
                    case "42P01": return new TdsException(208, "Invalid object name '" + Quoted(m) + "'.");
                    case "42703": return new TdsException(207, "Invalid column name '" + Quoted(m) + "'.");
                    // Every unique violation is reported as a UNIQUE KEY constraint in dbo, even
                    // where SQL Server would name a PRIMARY KEY constraint or the table's real
                    // schema.
                    case "23505": return new TdsException(2627, "Violation of UNIQUE KEY constraint '" + pe.ConstraintName + "'. Cannot insert duplicate key in object 'dbo." + pe.TableName + "'. " + pe.Detail, 14);
                    case "23503": return new TdsException(547, "The statement conflicted with the FOREIGN KEY constraint \"" + pe.ConstraintName + "\". " + pe.Detail);
                    case "23502": return new TdsException(515, "Cannot insert the value NULL into column '" + pe.ColumnName + "', table '" + pe.TableName + "'; column does not allow nulls.");
                    case "TD701": return new TdsException(3701, m, 11);
                    case "TD726": return new TdsException(3726, m);
                    case "TD828": return new TdsException(1828, m);
                    case "TD921": return new TdsException(1921, m);
                    case "TD913": return new TdsException(1913, m);
                    case "42701": return new TdsException(2705, "Column names in each table must be unique. " + m);
                    case "42710": return new TdsException(2714, "There is already an object named '" + Quoted(m) + "' in the database.");
                    case "42P07": return new TdsException(2714, "There is already an object named '" + Quoted(m) + "' in the database.");
                    case "22001": return new TdsException(8152, "String or binary data would be truncated.");
                    case "22012": return new TdsException(8134, "Divide by zero error encountered.");
                    case "22P02": case "22007": case "22008": return new TdsException(245, "Conversion failed: " + m);
                    case "40P01": return new TdsException(1205, "Transaction was deadlocked and has been chosen as the deadlock victim. " + m, 13);
                    case "55P03": return new TdsException(1222, "Lock request time out period exceeded.");
                    case "3D000": return new TdsException(911, "Database '" + Quoted(m) + "' does not exist.");
                    case "42P04": return new TdsException(1801, "Database '" + Quoted(m) + "' already exists.");
                    case "42601": return new TdsException(102, "Incorrect syntax: " + m, 15);
                    case "42883": return new TdsException(195, m, 15);
                }
                // A PostgreSQL error not listed above keeps PostgreSQL's text under number 50000,
                // the number SQL Server gives to user-raised messages.
                return new TdsException(50000, m);
            }
            if (e is NpgsqlException ne) return new TdsException(50000, ne.Message);
            return new TdsException(50000, e.GetType().Name + ": " + e.Message);
        }

        static string Quoted(string m)
        {
            var x = Regex.Match(m, "\"([^\"]*)\"");
            return x.Success ? x.Groups[1].Value : m;
        }

        void Batch(byte[] p)
        {
            int at = SkipHeaders(p);
            var sql = Encoding.Unicode.GetString(p, at, p.Length - at);
            _vars = new Dictionary<string, object>();
            try { RunSteps(Translator.Translate(sql)); }
            catch (ReturnSignal) { }
            FinishDone();
        }

        void FinishDone()
        {
            if (_lastDone < 0) { _out.Done(0xFD, 0, 0); return; }
            var b = _out.ToArray();
            ushort status = (ushort)(BitConverter.ToUInt16(b, _lastDone) & ~TokenWriter.DoneMore);
            _out.W.Seek(_lastDone, SeekOrigin.Begin);
            _out.W.Write(status);
            _out.W.Seek(0, SeekOrigin.End);
        }

        void Done(ushort status, long count, ushort curCmd = 0xC1)
        {
            _lastDone = (int)_out.Length + 1;
            _out.Done(_inProc ? (byte)0xFF : (byte)0xFD, (ushort)(status | TokenWriter.DoneMore), count, curCmd);
        }

        /// <summary>The command code SqlClient reads from DONE: counts of SELECT do not go to RecordsAffected.</summary>
        static ushort CurCmd(string sql)
        {
            switch (sql.TrimStart().Split(' ', 2)[0].ToUpperInvariant())
            {
                case "INSERT": return 0xC3;
                case "DELETE": return 0xC4;
                case "UPDATE": return 0xC5;
                case "MERGE": return 0x117;
                default: return 0xC3;
            }
        }

        void Rpc(byte[] p)
        {
            var r = new BinaryReader(new MemoryStream(p), Encoding.Unicode);
            r.BaseStream.Position = SkipHeaders(p);
            while (r.BaseStream.Position < p.Length)
            {
                ushort nameLen = r.ReadUInt16();
                string proc = nameLen == 0xFFFF ? "#" + r.ReadUInt16() : Encoding.Unicode.GetString(r.ReadBytes(nameLen * 2));
                r.ReadUInt16(); // option flags
                var pars = new List<(string Name, byte Status, TypeInfo Type, object Value)>();
                while (r.BaseStream.Position < p.Length)
                {
                    byte b = p[r.BaseStream.Position];
                    if (b == 0x80 || b == 0xFF || b == 0xFE) { r.ReadByte(); break; }
                    string name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2));
                    byte flags = r.ReadByte();
                    var ti = TypeInfo.Read(r);
                    pars.Add((name, flags, ti, ti.ReadValue(r)));
                }
                int status = 0;
                _vars = new Dictionary<string, object>();
                _inProc = true;
                // Of the numbered system procedures only sp_executesql runs. SQL Server also
                // serves the others, such as sp_prepare and sp_execute, but here they fail with
                // error 2812.
                if (proc == "#10" || proc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase))
                {
                    // The parameter declaration string is skipped, so each parameter keeps the
                    // type the client sent and its name is not checked against the declaration.
                    // SQL Server converts values to the declared types and rejects parameters that
                    // were not declared.
                    foreach (var x in pars.Skip(2)) _vars[x.Name.ToLowerInvariant()] = Typed(x.Value, x.Type);
                    // SET options set in the statement (SqlClient's SchemaOnly sends "SET FMTONLY ON;" inside it) end with it
                    var (noCount, fmtOnly, keyInfo) = (_noCount, _fmtOnly, _keyInfo);
                    try { RunSteps(Translator.Translate(pars[0].Value as string ?? "")); }
                    catch (ReturnSignal) { }
                    finally { (_noCount, _fmtOnly, _keyInfo) = (noCount, fmtOnly, keyInfo); }
                }
                else if (proc.StartsWith("#")) throw new TdsException(2812, $"Could not find stored procedure '{proc}'.");
                else
                {
                    var (st, outputs) = RunProcedure(proc.Split('.').Last().Trim('[', ']'), pars.Select(x => (string.IsNullOrEmpty(x.Name) ? null : x.Name.ToLowerInvariant(), Typed(x.Value, x.Type))).ToList());
                    status = st;
                    foreach (var o in outputs) _vars[o.Key] = o.Value;
                }
                _inProc = false;
                FinishDone();
                _out.ReturnStatus(status);
                ushort ordinal = 0;
                foreach (var x in pars)
                {
                    if ((x.Status & 1) != 0 && _vars.TryGetValue(x.Name.ToLowerInvariant(), out var v))
                    {
                        var ti = ResultType(x.Type, v);
                        _out.ReturnValue(ordinal, x.Name, ti, v is TypedNull ? DBNull.Value : v);
                    }
                    ordinal++;
                }
                _out.Done(0xFE, 0, 0);
                _lastDone = -1;
            }
        }

        /// <summary>The type an output parameter goes back as.</summary>
        static TypeInfo ResultType(TypeInfo declared, object v)
        {
            switch (declared.Type)
            {
                case TdsType.BigVarChar: case TdsType.BigChar: case TdsType.NChar:
                    return new TypeInfo { Type = TdsType.NVarChar, MaxLen = declared.MaxLen == 0xFFFF ? 0xFFFF : 8000 };
                case TdsType.NVarChar: case TdsType.BigVarBinary: case TdsType.IntN: case TdsType.BitN: case TdsType.FltN:
                case TdsType.Guid: case TdsType.DateTimN: case TdsType.DateN: case TdsType.TimeN:
                    return declared;
                case TdsType.DecimalN: case TdsType.NumericN: return new TypeInfo { Type = TdsType.DecimalN, Prec = declared.Prec, Scale = declared.Scale };
                case TdsType.DateTime2N: case TdsType.DateTimeOffsetN: return new TypeInfo { Type = TdsType.DateTimN, MaxLen = 8 };
                default: return Columns.Of("", v is TypedNull || v == null ? typeof(string) : v.GetType());
            }
        }

        /// <summary>A NULL that keeps the type of the parameter or variable it was given as.</summary>
        sealed class TypedNull { public NpgsqlDbType Type; }

        static object Typed(object value, TypeInfo t)
        {
            if (!(value is DBNull)) return value;
            NpgsqlDbType type;
            switch (t.Type)
            {
                case TdsType.IntN: case TdsType.Int4: type = t.MaxLen == 8 ? NpgsqlDbType.Bigint : t.MaxLen <= 2 ? NpgsqlDbType.Smallint : NpgsqlDbType.Integer; break;
                case TdsType.BitN: case TdsType.Bit: type = NpgsqlDbType.Boolean; break;
                case TdsType.Guid: type = NpgsqlDbType.Uuid; break;
                case TdsType.DateTimN: case TdsType.DateTime2N: case TdsType.DateTime: type = NpgsqlDbType.Timestamp; break;
                case TdsType.DateN: type = NpgsqlDbType.Date; break;
                case TdsType.TimeN: type = NpgsqlDbType.Time; break;
                case TdsType.DecimalN: case TdsType.NumericN: case TdsType.MoneyN: type = NpgsqlDbType.Numeric; break;
                case TdsType.FltN: type = NpgsqlDbType.Double; break;
                case TdsType.BigVarBinary: case TdsType.BigBinary: type = NpgsqlDbType.Bytea; break;
                default: type = NpgsqlDbType.Unknown; break;
            }
            return new TypedNull { Type = type };
        }

        // ---- transactions ---------------------------------------------------------------------------------

        void TransactionManager(byte[] p)
        {
            var r = new BinaryReader(new MemoryStream(p), Encoding.Unicode);
            r.BaseStream.Position = SkipHeaders(p);
            ushort request = r.ReadUInt16();
            string Name() => r.BaseStream.Position < p.Length ? Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2)) : "";
            switch (request)
            {
                // The isolation level and the transaction name are read and dropped, so the
                // transaction runs at PostgreSQL's default level rather than the level the client
                // asked for.
                case 5: r.ReadByte(); Name(); Begin(); break;
                case 7:
                    {
                        Name();
                        bool again = r.BaseStream.Position < p.Length && (r.ReadByte() & 1) != 0;
                        End(true, null);
                        if (again) Begin();
                        break;
                    }
                case 8:
                    {
                        var name = Name();
                        bool again = r.BaseStream.Position < p.Length && (r.ReadByte() & 1) != 0;
                        End(false, name);
                        if (again) Begin();
                        break;
                    }
                case 9: Save(Name()); break;
                default: throw new TdsException(8509, "Distributed transactions are not supported by the SQL Server stand-in.");
            }
            _out.Done(0xFD, 0, 0);
        }

        void Begin()
        {
            // A nested BEGIN does nothing and @@TRANCOUNT is only ever 0 or 1, so the first COMMIT
            // commits all the work. SQL Server counts the nesting and commits only when the
            // outermost COMMIT brings the count to zero.
            if (_tx != null) return;
            _tx = _pg.BeginTransaction();
            _txDescriptor = BitConverter.GetBytes(_nextTx++);
            _out.EnvChangeBytes(8, _txDescriptor, new byte[0]);
        }

        void End(bool commit, string savepoint)
        {
            if (_tx == null)
            {
                if (commit) throw new TdsException(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
                throw new TdsException(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            }
            if (!commit && !string.IsNullOrEmpty(savepoint)) { _tx.Rollback(Translator.Ident(savepoint).Trim('"')); return; }
            if (commit) _tx.Commit(); else _tx.Rollback();
            _tx.Dispose();
            _tx = null;
            _out.EnvChangeBytes(commit ? (byte)9 : (byte)10, new byte[0], _txDescriptor);
        }

        void Save(string name)
        {
            if (_tx == null) throw new TdsException(628, "Cannot issue SAVE TRANSACTION when there is no active transaction.");
            _tx.Save(Translator.Ident(name).Trim('"'));
        }

        // ---- statements -----------------------------------------------------------------------------------

        void RunSteps(IEnumerable<Step> steps)
        {
            foreach (var s in steps) RunStep(s);
        }

        void RunStep(Step step)
        {
            switch (step)
            {
                case IgnoreStep _: return;
                case BlockStep b: RunSteps(b.Steps); return;
                case IfStep i:
                    if (Convert.ToInt32(Scalar(i.Cond)) == 1) RunStep(i.Then);
                    else if (i.Else != null) RunStep(i.Else);
                    return;
                case WhileStep w:
                    while (Convert.ToInt32(Scalar(w.Cond)) == 1) RunStep(w.Body);
                    return;
                case SetStep s:
                    if ((s.Option & Microsoft.SqlServer.TransactSql.ScriptDom.SetOptions.NoCount) != 0) _noCount = s.On;
                    if ((s.Option & Microsoft.SqlServer.TransactSql.ScriptDom.SetOptions.FmtOnly) != 0) _fmtOnly = s.On;
                    if ((s.Option & Microsoft.SqlServer.TransactSql.ScriptDom.SetOptions.NoBrowsetable) != 0) _keyInfo = s.On;
                    return;
                case UseStep u:
                    Open(u.Name);
                    _out.EnvChange(1, u.Name, _db);
                    return;
                case CreateDbStep c:
                    _server.CreateDatabase(c.Name);
                    Done(0, 0);
                    return;
                case DropDbStep d:
                    foreach (var n in d.Names)
                    {
                        if (n.Equals(_db, StringComparison.OrdinalIgnoreCase))
                            throw new TdsException(3702, $"Cannot drop database \"{n}\" because it is currently in use.");
                        _server.DropDatabase(n);
                    }
                    Done(0, 0);
                    return;
                case TranStep t:
                    switch (t.Kind)
                    {
                        case "BEGIN": if (_tx == null) Begin(); break;
                        case "COMMIT": End(true, null); break;
                        case "ROLLBACK": End(false, t.Savepoint); break;
                        case "SAVE": Save(t.Savepoint); break;
                    }
                    Done(0, 0);
                    return;
                case VarStep v:
                    {
                        var rows = Query(v.Query);
                        if (v.DeclaredType != null) _varTypes[v.Vars[0]] = PgDbType(v.DeclaredType);
                        if (rows.Count > 0)
                            for (int k = 0; k < v.Vars.Count; k++)
                            {
                                var value = rows[rows.Count - 1][k];
                                _vars[v.Vars[k]] = value is DBNull && _varTypes.TryGetValue(v.Vars[k], out var t) ? new TypedNull { Type = t } : value;
                            }
                        return;
                    }
                case ErrorStep e:
                    {
                        var msg = Convert.ToString(Scalar(e.Message));
                        // Messages of severity 10 or less are dropped without any informational
                        // token, while SQL Server sends them to the client, where
                        // SqlConnection.InfoMessage receives them.
                        if (e.Class > 10) throw new TdsException(e.Number, msg, e.Class);
                        return;
                    }
                case CollationsStep c: Collations(c.Table); return;
                case CreateProcStep cp:
                    Protected(() =>
                    {
                        using var cmd = new NpgsqlCommand("INSERT INTO sys.tds_procedures (lname, definition) VALUES (@l, @d)"
                            + (cp.Replace ? " ON CONFLICT (lname) DO UPDATE SET definition = excluded.definition" : ""), _pg);
                        cmd.Parameters.AddWithValue("l", cp.Name.ToLowerInvariant());
                        cmd.Parameters.AddWithValue("d", cp.Definition);
                        cmd.ExecuteNonQuery();
                        _server.Declare(_pg, _db, new List<KeyValuePair<string, string>> { new KeyValuePair<string, string>(cp.Name.ToLowerInvariant(), cp.Name) });
                    });
                    Done(0, 0);
                    return;
                case DropProcStep dp:
                    foreach (var n in dp.Names)
                    {
                        int gone = 0;
                        Protected(() =>
                        {
                            using var cmd = new NpgsqlCommand("DELETE FROM sys.tds_procedures WHERE lname = @l", _pg);
                            cmd.Parameters.AddWithValue("l", n.ToLowerInvariant());
                            gone = cmd.ExecuteNonQuery();
                        });
                        if (gone == 0 && !dp.IfExists) throw new TdsException(3701, $"Cannot drop the procedure '{n}', because it does not exist or you do not have permission.", 11);
                    }
                    Done(0, 0);
                    return;
                case ExecProcStep ep:
                    {
                        var args = ep.Args.Select(a => (a.Param, Scalar(a.Value))).ToList();
                        var (status, outputs) = ep.Name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) ? ExecuteSql(args) : RunProcedure(ep.Name, args);
                        foreach (var a in ep.Args)
                            if (a.OutVar != null && a.Param != null && outputs.TryGetValue(a.Param, out var v)) _vars[a.OutVar] = v;
                        if (ep.ReturnVar != null) _vars[ep.ReturnVar] = status;
                        return;
                    }
                case DynamicStep ds:
                    {
                        var text = Convert.ToString(Scalar(ds.Text));
                        var saved = _vars;
                        _vars = new Dictionary<string, object>();
                        try { RunSteps(Translator.Translate(text ?? "")); }
                        catch (ReturnSignal) { }
                        finally { _vars = saved; }
                        return;
                    }
                case CursorStep cs: Cursor(cs); return;
                case ReturnStep rs:
                    throw new ReturnSignal { Status = rs.Value == null ? 0 : Convert.ToInt32(Scalar(rs.Value)) };
                case InsertBulkStep ib: _bulk = ib; Done(0, 0); return;
                case SqlStep s: Sql(s); return;
            }
            throw new TdsException(50000, "Unsupported statement " + step.GetType().Name);
        }

        /// <summary>A T-SQL cursor: its query, and once opened its rows (read when opened) and the position in them.</summary>
        sealed class OpenCursor { public SqlStep Query; public List<object[]> Rows; public int Pos = -1; }

        readonly Dictionary<string, OpenCursor> _cursors = new Dictionary<string, OpenCursor>();
        readonly Dictionary<string, NpgsqlDbType> _varTypes = new Dictionary<string, NpgsqlDbType>();
        int _fetchStatus = -1;

        void Cursor(CursorStep s)
        {
            if (s.Kind == "DECLARE")
            {
                if (_cursors.ContainsKey(s.Name)) throw new TdsException(16915, $"A cursor with the name '{s.Name}' already exists.");
                _cursors[s.Name] = new OpenCursor { Query = s.Query };
                return;
            }
            if (!_cursors.TryGetValue(s.Name, out var c)) throw new TdsException(16916, $"A cursor with the name '{s.Name}' does not exist.");
            switch (s.Kind)
            {
                case "OPEN":
                    if (c.Rows != null) throw new TdsException(16905, "The cursor is already open.");
                    c.Rows = Query(c.Query);
                    c.Pos = -1;
                    break;
                case "FETCH":
                    if (c.Rows == null) throw new TdsException(16917, "Cursor is not open.");
                    // ABSOLUTE and RELATIVE are treated as NEXT, and FIRST, LAST and PRIOR work on
                    // every cursor. SQL Server honours the row offset and allows those directions
                    // only on a scrolling cursor.
                    c.Pos = s.Fetch == FetchOrientation.First ? 0 : s.Fetch == FetchOrientation.Last ? c.Rows.Count - 1 : s.Fetch == FetchOrientation.Prior ? c.Pos - 1 : c.Pos + 1;
                    if (c.Pos < 0 || c.Pos >= c.Rows.Count) { _fetchStatus = -1; c.Pos = Math.Max(-1, Math.Min(c.Pos, c.Rows.Count)); break; }
                    _fetchStatus = 0;
                    for (int i = 0; i < s.Into.Count; i++) _vars[s.Into[i]] = c.Rows[c.Pos][i];
                    break;
                case "CLOSE": c.Rows = null; break;
                case "DEALLOCATE": _cursors.Remove(s.Name); break;
            }
        }

        /// <summary>RETURN: leaves the procedure (or batch) with a status.</summary>
        sealed class ReturnSignal : Exception { public int Status; }

        static readonly Dictionary<string, Procedure> Procedures = new Dictionary<string, Procedure>();

        /// <summary>Runs a stored procedure kept by CREATE PROCEDURE: binds its parameters, runs its body in its own scope.</summary>
        (int Status, Dictionary<string, object> Outputs) RunProcedure(string name, List<(string Param, object Value)> args)
        {
            string definition = null;
            Protected(() =>
            {
                using var cmd = new NpgsqlCommand("SELECT definition FROM sys.tds_procedures WHERE lname = @l", _pg);
                cmd.Parameters.AddWithValue("l", name.TrimEnd().ToLowerInvariant()); // SQL Server matches a name whatever blanks trail it
                definition = cmd.ExecuteScalar() as string;
            });
            if (definition == null) throw new TdsException(2812, $"Could not find stored procedure '{name}'.");
            Procedure proc;
            lock (Procedures)
                if (!Procedures.TryGetValue(definition, out proc)) Procedures[definition] = proc = Translator.ParseProcedure(definition);
            var scope = new Dictionary<string, object>();
            var saved = _vars;
            bool noCount = _noCount;
            try
            {
                for (int i = 0; i < proc.Params.Count; i++)
                {
                    var p = proc.Params[i];
                    int k = args.FindIndex(a => a.Param == p.Name);
                    if (k < 0 && i < args.Count && args[i].Param == null) k = i;
                    if (k >= 0 && !(args[k].Value is DBNull && p.Default != null && args[k].Param == null)) scope[p.Name] = args[k].Value is DBNull ? new TypedNull { Type = PgDbType(p.Type) } : args[k].Value;
                    else if (p.Default != null) { _vars = scope; scope[p.Name] = Scalar(p.Default); }
                    else if (p.Output) scope[p.Name] = new TypedNull { Type = PgDbType(p.Type) };
                    else throw new TdsException(201, $"Procedure or function '{name}' expects parameter '{p.Name}', which was not supplied.");
                }
                _vars = scope;
                int status = 0;
                try { RunStep(proc.Body); }
                catch (ReturnSignal r) { status = r.Status; }
                return (status, proc.Params.Where(p => p.Output).ToDictionary(p => p.Name, p => scope[p.Name]));
            }
            finally { _vars = saved; _noCount = noCount; }
        }

        /// <summary>EXEC sp_executesql @stmt, @params, @p = ...: the statement runs in its own scope with the named parameters.</summary>
        (int Status, Dictionary<string, object> Outputs) ExecuteSql(List<(string Param, object Value)> args)
        {
            var scope = args.Skip(2).Where(a => a.Param != null).ToDictionary(a => a.Param, a => a.Value);
            var saved = _vars;
            _vars = scope;
            try { RunSteps(Translator.Translate(Convert.ToString(args.Count > 0 ? args[0].Value : ""))); }
            catch (ReturnSignal) { }
            finally { _vars = saved; }
            return (0, scope);
        }

        static NpgsqlDbType PgDbType(string pgType)
        {
            switch (pgType)
            {
                case "integer": return NpgsqlDbType.Integer;
                case "smallint": return NpgsqlDbType.Smallint;
                case "bigint": return NpgsqlDbType.Bigint;
                case "boolean": return NpgsqlDbType.Boolean;
                case "uuid": return NpgsqlDbType.Uuid;
                case "date": return NpgsqlDbType.Date;
                case "bytea": return NpgsqlDbType.Bytea;
                case "double precision": return NpgsqlDbType.Double;
            }
            if (pgType.StartsWith("timestamp")) return NpgsqlDbType.Timestamp;
            if (pgType.StartsWith("numeric")) return NpgsqlDbType.Numeric;
            return NpgsqlDbType.Unknown;
        }

        object Scalar(SqlStep s)
        {
            var rows = Query(s);
            return rows.Count > 0 ? rows[0][0] : DBNull.Value;
        }

        List<object[]> Query(SqlStep s)
        {
            var rows = new List<object[]>();
            Protected(() =>
            {
                using var cmd = Command(s.Sql);
                using var rd = cmd.ExecuteReader();
                while (rd.Read()) { var v = new object[rd.FieldCount]; rd.GetValues(v); rows.Add(v); }
            });
            return rows;
        }

        /// <summary>Runs work on PostgreSQL; inside a transaction a failed statement is undone alone, as on SQL Server.</summary>
        void Protected(Action a)
        {
            try { Savepointed(a); }
            catch (PostgresException e) when ((e.SqlState == "42P18" || e.SqlState == "42P08") && !_typedStrings)
            {
                // a string parameter whose type PostgreSQL cannot infer from its place (@p IS NULL ...): send strings typed
                _typedStrings = true;
                try { Savepointed(a); } finally { _typedStrings = false; }
            }
        }

        void Savepointed(Action a)
        {
            if (_tx == null) { a(); return; }
            _tx.Save("tds_stmt");
            try { a(); _tx.Release("tds_stmt"); }
            catch (PostgresException) { _tx.Rollback("tds_stmt"); throw; }
        }

        static readonly Regex Param = new Regex(@"@[A-Za-z_][A-Za-z0-9_@#$]*", RegexOptions.Compiled);

        NpgsqlCommand Command(string sql)
        {
            var cmd = new NpgsqlCommand(sql, _pg);
            var seen = new HashSet<string>();
            foreach (Match m in Param.Matches(sql))
            {
                var name = m.Value.ToLowerInvariant();
                if (!seen.Add(name)) continue;
                object v;
                if (name == "@tds_rowcount") v = (int)_rowCount;
                else if (name == "@tds_trancount") v = _tx == null ? 0 : 1;
                else if (name == "@tds_error") v = _error;
                else if (name == "@tds_fetch_status") v = _fetchStatus;
                else if (!_vars.TryGetValue(name.StartsWith("@_") && name.Length > 2 && char.IsDigit(name[2]) ? "@" + name.Substring(2) : name, out v)) continue;
                cmd.Parameters.Add(Parameter(name.Substring(1), v, _typedStrings));
            }
            return cmd;
        }

        static NpgsqlParameter Parameter(string name, object v, bool typedStrings = false)
        {
            var p = new NpgsqlParameter { ParameterName = name };
            var text = typedStrings ? NpgsqlDbType.Citext : NpgsqlDbType.Unknown;
            switch (v)
            {
                case TypedNull n: p.NpgsqlDbType = n.Type == NpgsqlDbType.Unknown ? text : n.Type; p.Value = DBNull.Value; break;
                case DBNull _: case null: p.NpgsqlDbType = text; p.Value = DBNull.Value; break;
                case string s: p.NpgsqlDbType = text; p.Value = s; break;
                case byte b: p.NpgsqlDbType = NpgsqlDbType.Smallint; p.Value = (short)b; break;
                case DateTime d: p.NpgsqlDbType = NpgsqlDbType.Timestamp; p.Value = DateTime.SpecifyKind(d, DateTimeKind.Unspecified); break;
                case float f: p.NpgsqlDbType = NpgsqlDbType.Real; p.Value = f; break;
                default: p.Value = v; break;
            }
            return p;
        }

        void Sql(SqlStep s)
        {
            if (_fmtOnly && !s.IsQuery) { Done(0, 0); return; }
            string sql = _fmtOnly ? "SELECT * FROM (" + s.Sql + ") AS tds_fmtonly LIMIT 0" : s.Sql;
            var names = _server.Names(_db);
            Protected(() =>
            {
                var sets = new List<(List<TypeInfo> Cols, List<object[]> Rows, System.Collections.ObjectModel.ReadOnlyCollection<Npgsql.Schema.NpgsqlDbColumn> Schema)>();
                int affected;
                using (var cmd = Command(sql))
                using (var rd = cmd.ExecuteReader(_keyInfo ? System.Data.CommandBehavior.KeyInfo : System.Data.CommandBehavior.Default))
                {
                    do
                    {
                        if (rd.FieldCount == 0) continue;
                        var rows = new List<object[]>();
                        while (rd.Read()) { var v = new object[rd.FieldCount]; rd.GetValues(v); rows.Add(v); }
                        var cols = new List<TypeInfo>();
                        var schema = rd.GetColumnSchema();
                        for (int i = 0; i < rd.FieldCount; i++)
                        {
                            string name = s.ColNames != null && s.ColNames.Count == rd.FieldCount ? s.ColNames[i] : ColumnName(rd.GetName(i), s, names);
                            cols.Add(Columns.Of(name, rd.GetDataTypeName(i), rows, i, schema[i]));
                        }
                        sets.Add((cols, rows, schema));
                    } while (rd.NextResult());
                    rd.Close();
                    affected = rd.RecordsAffected;
                }
                if (s.Names.Count > 0) _server.Declare(_pg, _db, s.Names);
                if (s.Silent) return;
                foreach (var (cols, rows, schema) in sets) { TinyInts(cols, schema); RowVersions(cols, schema); }
                foreach (var (cols, rows, schema) in sets)
                {
                    var tables = _keyInfo ? BaseTables(cols, schema, names) : null;
                    _out.ColMetadata(cols);
                    if (tables != null) _out.BrowseInfo(tables, cols);
                    if (!_fmtOnly) foreach (var row in rows) _out.Row(cols, row);
                    _rowCount = rows.Count;
                    Done(_noCount || _fmtOnly ? (ushort)0 : TokenWriter.DoneCount, rows.Count);
                }
                if (sets.Count == 0)
                {
                    _rowCount = Math.Max(affected, 0);
                    Done(affected >= 0 && !_noCount && !IsDdl(s.Sql) ? TokenWriter.DoneCount : (ushort)0, _rowCount, CurCmd(s.Sql));
                }
            });
            _error = 0;
        }

        /// <summary>Browse mode (CommandBehavior.KeyInfo, as SqlCommandBuilder asks): base table, key and identity of each column.</summary>
        List<string> BaseTables(List<TypeInfo> cols, System.Collections.ObjectModel.ReadOnlyCollection<Npgsql.Schema.NpgsqlDbColumn> schema, Dictionary<string, string> names)
        {
            var tables = new List<string>();
            var generated = new HashSet<(uint, int)>();
            using (var cmd = new NpgsqlCommand("SELECT attrelid::bigint, attnum::int FROM pg_attribute WHERE attgenerated <> '' AND attrelid::bigint = ANY(@t)", _pg))
            {
                cmd.Parameters.AddWithValue("t", schema.Where(c => c.TableOID != 0).Select(c => (long)c.TableOID).Distinct().ToArray());
                using var rd = cmd.ExecuteReader();
                while (rd.Read()) generated.Add(((uint)rd.GetInt64(0), rd.GetInt32(1)));
            }
            for (int i = 0; i < cols.Count; i++)
            {
                var c = schema[i];
                if (string.IsNullOrEmpty(c.BaseTableName) || string.IsNullOrEmpty(c.BaseColumnName)) { cols[i].Flags = 0x0001; continue; }
                string table, column;
                lock (names)
                {
                    table = names.TryGetValue(c.BaseTableName, out var t) ? t : c.BaseTableName;
                    column = names.TryGetValue(c.BaseColumnName, out var n) ? n : c.BaseColumnName;
                }
                int k = tables.IndexOf(table);
                if (k < 0) { tables.Add(table); k = tables.Count - 1; }
                cols[i].TableNum = (byte)(k + 1);
                cols[i].IsKey = c.IsKey == true;
                cols[i].BaseColumn = column;
                bool identity = c.IsAutoIncrement == true || c.IsIdentity == true;
                bool computed = generated.Contains((c.TableOID, c.ColumnAttributeNumber ?? 0));
                cols[i].Flags = (ushort)((c.AllowDBNull == false ? 0 : 1) | (identity ? 0x10 : computed ? 0x20 : cols[i].UserType == 80 ? 0 : 0x08));
            }
            return tables;
        }

        /// <summary>Table and view columns declared tinyint (a domain over smallint, which results report as smallint).</summary>
        void TinyInts(List<TypeInfo> cols, System.Collections.ObjectModel.ReadOnlyCollection<Npgsql.Schema.NpgsqlDbColumn> schema)
        {
            var oids = Enumerable.Range(0, cols.Count).Where(i => cols[i].Type == TdsType.IntN && cols[i].MaxLen == 2 && schema[i].TableOID != 0)
                .Select(i => (long)schema[i].TableOID).Distinct().ToArray();
            if (oids.Length == 0) return;
            var tiny = new HashSet<(long, int)>();
            using (var cmd = new NpgsqlCommand("SELECT attrelid::bigint, attnum::int FROM pg_attribute WHERE atttypid = 'tinyint'::regtype AND attrelid::bigint = ANY(@t)", _pg))
            {
                cmd.Parameters.AddWithValue("t", oids);
                using var rd = cmd.ExecuteReader();
                while (rd.Read()) tiny.Add((rd.GetInt64(0), rd.GetInt32(1)));
            }
            for (int i = 0; i < cols.Count; i++)
                if (tiny.Contains(((long)schema[i].TableOID, schema[i].ColumnAttributeNumber ?? 0))) cols[i].MaxLen = 1;
        }

        /// <summary>Table columns declared rowversion/timestamp (a domain over bytea, which results report as bytea): binary(8), user type 80.</summary>
        void RowVersions(List<TypeInfo> cols, System.Collections.ObjectModel.ReadOnlyCollection<Npgsql.Schema.NpgsqlDbColumn> schema)
        {
            var oids = Enumerable.Range(0, cols.Count).Where(i => cols[i].Type == TdsType.BigVarBinary && schema[i].TableOID != 0)
                .Select(i => (long)schema[i].TableOID).Distinct().ToArray();
            if (oids.Length == 0) return;
            var stamps = new HashSet<(long, int)>();
            using (var cmd = new NpgsqlCommand("SELECT attrelid::bigint, attnum::int FROM pg_attribute WHERE atttypid = to_regtype('rowversion') AND attrelid::bigint = ANY(@t)", _pg))
            {
                cmd.Parameters.AddWithValue("t", oids);
                using var rd = cmd.ExecuteReader();
                while (rd.Read()) stamps.Add((rd.GetInt64(0), rd.GetInt32(1)));
            }
            for (int i = 0; i < cols.Count; i++)
                if (stamps.Contains(((long)schema[i].TableOID, schema[i].ColumnAttributeNumber ?? 0)))
                {
                    cols[i].Type = TdsType.BigBinary; cols[i].MaxLen = 8; cols[i].UserType = 80;
                }
        }

        static bool IsDdl(string sql)
        {
            var w = sql.TrimStart().Split(' ', 2)[0].ToUpperInvariant();
            return w == "CREATE" || w == "ALTER" || w == "DROP";
        }

        static string ColumnName(string pgName, SqlStep s, Dictionary<string, string> declared)
        {
            if (pgName == "?column?") return "";
            if (s.Spelling.TryGetValue(pgName, out var n)) return n;
            lock (declared) if (declared.TryGetValue(pgName, out n)) return n;
            return pgName;
        }

        /// <summary>sp_tablecollations_100 as SqlBulkCopy reads it: one row per column of the table.</summary>
        void Collations(string table)
        {
            var rows = new List<object[]>();
            Protected(() =>
            {
                using var cmd = new NpgsqlCommand("SELECT a.attnum::int, a.attname::text FROM pg_attribute a WHERE a.attrelid = to_regclass(@t) AND a.attnum > 0 AND NOT a.attisdropped ORDER BY a.attnum", _pg);
                cmd.Parameters.AddWithValue("t", Translator.Ident(table));
                using var rd = cmd.ExecuteReader();
                while (rd.Read()) rows.Add(new object[] { rd.GetInt32(0), rd.GetString(1), TypeInfo.DefaultCollation, "SQL_Latin1_General_CP1_CI_AS" });
            });
            var cols = new List<TypeInfo>
            {
                new TypeInfo { Name = "colid", Type = TdsType.IntN, MaxLen = 4 },
                new TypeInfo { Name = "name", Type = TdsType.NVarChar, MaxLen = 256 },
                new TypeInfo { Name = "tds_collation_100", Type = TdsType.BigVarBinary, MaxLen = 5 },
                new TypeInfo { Name = "collation_name", Type = TdsType.NVarChar, MaxLen = 256 },
            };
            _out.ColMetadata(cols);
            foreach (var r in rows) _out.Row(cols, r);
            Done(TokenWriter.DoneCount, rows.Count);
        }

        // ---- bulk load ------------------------------------------------------------------------------------

        void BulkLoad(byte[] p)
        {
            var bulk = _bulk ?? throw new TdsException(4804, "INSERT BULK must come before the bulk load data.");
            _bulk = null;
            var r = new BinaryReader(new MemoryStream(p), Encoding.Unicode);
            if (r.ReadByte() != 0x81) throw new TdsException(4804, "The bulk load data has no column metadata.");
            int n = r.ReadUInt16();
            var cols = new List<TypeInfo>();
            for (int i = 0; i < n; i++)
            {
                r.ReadUInt32(); r.ReadUInt16();
                var ti = TypeInfo.Read(r);
                ti.Name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2));
                cols.Add(ti);
            }
            var sql = "INSERT INTO " + Translator.Ident(bulk.Table) + " (" + string.Join(", ", cols.Select(c => Translator.Ident(c.Name)))
                + ") VALUES (" + string.Join(", ", cols.Select((c, i) => "@p" + i)) + ")";
            long count = 0;
            Protected(() =>
            {
                while (r.BaseStream.Position < p.Length)
                {
                    byte token = r.ReadByte();
                    if (token != 0xD1) break;
                    using var cmd = new NpgsqlCommand(sql, _pg);
                    // Each row is a separate INSERT. Outside a transaction each row commits on its
                    // own, so rows before a failing one stay in the table, while SQL Server undoes
                    // the whole failed bulk load batch.
                    for (int i = 0; i < cols.Count; i++) cmd.Parameters.Add(Parameter("p" + i, Typed(cols[i].ReadValue(r), cols[i])));
                    cmd.ExecuteNonQuery();
                    count++;
                }
            });
            _rowCount = count;
            _out.Done(0xFD, TokenWriter.DoneCount, count, 0xC3);
        }

        void Exec(string sql)
        {
            using var cmd = new NpgsqlCommand(sql, _pg);
            cmd.ExecuteNonQuery();
        }
    }
}
