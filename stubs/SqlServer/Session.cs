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

namespace SqlServerStandIn
{
    sealed class Session
    {
        readonly Server _server;
        readonly TdsChannel _ch;
        NpgsqlConnection _pg;
        NpgsqlTransaction _tx;
        string _db = "master";
        bool _noCount, _fmtOnly, _inProc;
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
            if (_tx != null) { _tx.Rollback(); _tx = null; }
            _noCount = _fmtOnly = false;
            if (_pg != null) Exec("DISCARD TEMP");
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
            uint tdsVersion = BitConverter.ToUInt32(p, 4);
            int packetSize = BitConverter.ToInt32(p, 8);
            string Field(int at) => Encoding.Unicode.GetString(p, BitConverter.ToUInt16(p, at), BitConverter.ToUInt16(p, at + 2) * 2);
            string db = Field(68);
            bool ext = (p[27] & 0x10) != 0;
            if ((tdsVersion & 0xFF) < 2 || tdsVersion > 0x74000004) tdsVersion = 0x74000004;
            try
            {
                Open(string.IsNullOrEmpty(db) ? "master" : db);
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
            try { a(); }
            catch (Exception e)
            {
                var te = Map(e);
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
                    case "23505": return new TdsException(2627, "Violation of UNIQUE KEY constraint '" + pe.ConstraintName + "'. Cannot insert duplicate key. " + pe.Detail, 14);
                    case "23503": return new TdsException(547, "The statement conflicted with the FOREIGN KEY constraint \"" + pe.ConstraintName + "\". " + pe.Detail);
                    case "23502": return new TdsException(515, "Cannot insert the value NULL into column '" + pe.ColumnName + "', table '" + pe.TableName + "'; column does not allow nulls.");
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
            RunSteps(Translator.Translate(sql));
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

        void Done(ushort status, long count)
        {
            _lastDone = (int)_out.Length + 1;
            _out.Done(_inProc ? (byte)0xFF : (byte)0xFD, (ushort)(status | TokenWriter.DoneMore), count);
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
                    byte status = r.ReadByte();
                    var ti = TypeInfo.Read(r);
                    pars.Add((name, status, ti, ti.ReadValue(r)));
                }
                if (proc != "#10" && !proc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase))
                    throw new TdsException(2812, $"Could not find stored procedure '{proc}'.");
                _vars = new Dictionary<string, object>();
                foreach (var x in pars.Skip(2)) _vars[x.Name.ToLowerInvariant()] = Typed(x.Value, x.Type);
                _inProc = true;
                RunSteps(Translator.Translate(pars[0].Value as string ?? ""));
                _inProc = false;
                FinishDone();
                _out.ReturnStatus(0);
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
                        var rows = Query(v.Query, out _);
                        if (rows.Count > 0)
                            for (int k = 0; k < v.Vars.Count; k++) _vars[v.Vars[k]] = rows[rows.Count - 1][k];
                        else if (v.Query.Sql.StartsWith("SELECT CAST(", StringComparison.Ordinal))
                            _vars[v.Vars[0]] = DBNull.Value;
                        return;
                    }
                case ErrorStep e:
                    {
                        var msg = Convert.ToString(Scalar(e.Message));
                        if (e.Class > 10) throw new TdsException(e.Number, msg, e.Class);
                        return;
                    }
                case CollationsStep c: Collations(c.Table); return;
                case InsertBulkStep ib: _bulk = ib; Done(0, 0); return;
                case SqlStep s: Sql(s); return;
            }
            throw new TdsException(50000, "Unsupported statement " + step.GetType().Name);
        }

        object Scalar(SqlStep s)
        {
            var rows = Query(s, out _);
            return rows.Count > 0 ? rows[0][0] : DBNull.Value;
        }

        List<object[]> Query(SqlStep s, out NpgsqlDataReader _)
        {
            _ = null;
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
                else if (!_vars.TryGetValue(name, out v)) continue;
                cmd.Parameters.Add(Parameter(name.Substring(1), v));
            }
            return cmd;
        }

        static NpgsqlParameter Parameter(string name, object v)
        {
            var p = new NpgsqlParameter { ParameterName = name };
            switch (v)
            {
                case TypedNull n: p.NpgsqlDbType = n.Type; p.Value = DBNull.Value; break;
                case DBNull _: case null: p.NpgsqlDbType = NpgsqlDbType.Unknown; p.Value = DBNull.Value; break;
                case string s: p.NpgsqlDbType = NpgsqlDbType.Unknown; p.Value = s; break;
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
                using var cmd = Command(sql);
                using var rd = cmd.ExecuteReader();
                do
                {
                    if (rd.FieldCount > 0 && !s.Silent)
                    {
                        var rows = new List<object[]>();
                        while (rd.Read()) { var v = new object[rd.FieldCount]; rd.GetValues(v); rows.Add(v); }
                        var cols = new List<TypeInfo>();
                        for (int i = 0; i < rd.FieldCount; i++)
                        {
                            string name = s.ColNames != null && s.ColNames.Count == rd.FieldCount ? s.ColNames[i] : ColumnName(rd.GetName(i), s, names);
                            cols.Add(Columns.Of(name, rd.GetDataTypeName(i), rows, i));
                        }
                        if (cols.Any(c => c.Type == TdsType.Null)) throw new TdsException(50000, "Unsupported result column type.");
                        _out.ColMetadata(cols);
                        if (!_fmtOnly) foreach (var row in rows) _out.Row(cols, row);
                        _rowCount = rows.Count;
                        Done(_noCount || _fmtOnly ? (ushort)0 : TokenWriter.DoneCount, rows.Count);
                    }
                    else if (!s.Silent)
                    {
                        while (rd.Read()) { }
                        _rowCount = Math.Max(rd.RecordsAffected, 0);
                        Done(rd.RecordsAffected >= 0 && !_noCount && !IsDdl(s.Sql) ? TokenWriter.DoneCount : (ushort)0, _rowCount);
                    }
                } while (rd.NextResult());
                if (s.Names.Count > 0) _server.Declare(_pg, _db, s.Names);
            });
            _error = 0;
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
                    for (int i = 0; i < cols.Count; i++) cmd.Parameters.Add(Parameter("p" + i, Typed(cols[i].ReadValue(r), cols[i])));
                    cmd.ExecuteNonQuery();
                    count++;
                }
            });
            _rowCount = count;
            _out.Done(0xFD, TokenWriter.DoneCount, count);
        }

        void Exec(string sql)
        {
            using var cmd = new NpgsqlCommand(sql, _pg);
            cmd.ExecuteNonQuery();
        }
    }
}
