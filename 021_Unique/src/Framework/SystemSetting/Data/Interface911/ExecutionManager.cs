/*
 * Writes the 911 file for one template in a set order. Create911Interface_CreateModelState packs
 * the template, dial plans, column mapping and the initialize-or-change flag into a state for the
 * server. Create911File takes that state back with the loaded tables and builds one Record per
 * row. MarkChanges picks the records to write, and WriteFile writes them as NENA fixed-width text,
 * CSV or XML. m_generated keeps the records of the run, so GetLastGeneratedModelState must come
 * after Create911File or it sends null.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using Unique.DTO.Table.Template911;
using Unique.Utilities;
using ColMap = Unique.Lib.Model.Constant.Template911_ColumnMapping.Field;

namespace Unique.Framework.SystemSetting.Data.Interface911
{
    /// <summary>
    /// Writes the 911 file of a template: the state asks the server to load the records
    /// (Create911Interface_CreateModelState), Create911File turns them into the format's records and
    /// writes them, and GetLastGeneratedModelState hands the records written to the last generated list.
    /// </summary>
    public class ExecutionManager
    {
        /// <summary>
        /// FormatManager.LoadInterfaceData reads this key on the server and lets it override the
        /// flag stored in the template.
        /// </summary>
        internal const string InitializeOrChangeKey = "Initialize_or_Change";

        /// <summary>
        /// Holds every record of the last run, not only those written to the file. The next change
        /// run therefore compares against the full list.
        /// </summary>
        private DataTable m_generated;

        public ExecutionManager(IFormatManager format, Interface911FieldHelper helper)
        {
            Format = format;
            Helper = helper;
        }

        public IFormatManager Format { get; private set; }
        public Interface911FieldHelper Helper { get; private set; }

#pragma warning disable IDE1006
        /// <summary>The file the template writes.</summary>
        public string m_interfaceFileName;
#pragma warning restore IDE1006

        /// <summary>Checks the template and names its file; True when that file already exists.</summary>
        public bool Prevalidate()
        {
            InterfaceDataLoader.Verify911TemplateData(Helper);
            m_interfaceFileName = Helper.InterfacePathAndFileName;
            // An existing file is reported, not refused: both File.WriteAllText and
            // DataSet.WriteXml replace it.
            return File.Exists(m_interfaceFileName);
        }

        /// <summary>The state that asks the server to load the template's records.</summary>
        public ModelState Create911Interface_CreateModelState(DataSet dialPlans, DataTable columnMapping)
        {
            var ms = new ModelState("Interface911.UPDATE.CREATEINTERFACE");
            ms.HashTable["DataSet"] = Helper.TemplateData;
            // The template's GUID tells the server which template's records to load.
            ms.HashTable["GUID"] = Helper.m_currentDTO.GUID;
            ms.HashTable[InterfaceDataParams.KeyDialPlans] = dialPlans;
            ms.HashTable[InterfaceDataParams.KeyColumnMapping] = columnMapping;
            ms.HashTable[InitializeOrChangeKey] = Helper.InitializeorChange;
            return ms;
        }

        /// <summary>Writes the loaded records of the state to the template's file.</summary>
        public void Create911File(ModelState modelState)
        {
            // Create911File can run without Prevalidate; the file name then comes straight from
            // the helper.
            if (string.IsNullOrEmpty(m_interfaceFileName)) m_interfaceFileName = Helper.InterfacePathAndFileName;
            DataTable colMap = modelState.HashTable[InterfaceDataParams.KeyColumnMapping] as DataTable;

            var current = new List<Record>();
            // An emergency response location source has one table, keyed by extension. Otherwise
            // four tables are appended in this order, and that order becomes the file order. Each
            // switch table has its own number column and mapping prefix.
            if (Helper.InputDataSource == InputDataSource.Emergency_Response_Location)
                AddRecords(current, modelState, InterfaceDataParams.KeyIncluded, null, "Emergency_Location_Extension", "GUID", colMap);
            else
            {
                AddRecords(current, modelState, InterfaceDataParams.KeyIncluded, null, "Directory_Number", "GUID", colMap);
                AddRecords(current, modelState, InterfaceDataParams.KeyCisco, "Cisco", "Directory_Number", "GUID", colMap);
                AddRecords(current, modelState, InterfaceDataParams.KeyAS5300, "AS5300", "User_Directory_Number", "GUID", colMap);
                AddRecords(current, modelState, InterfaceDataParams.KeyCALTETIX, "CALTETIX", "CALTETIX_Address_Number", "GUID", colMap);
            }

            // The file may get only part of the records, but the last generated list is built from
            // all of them.
            List<Record> written = MarkChanges(current, modelState.HashTable[Unique.CAIRS.Common.StateItems.Template911.LastGeneratedDataTable] as DataTable);
            WriteFile(written);
            m_generated = LastGeneratedTable(current);
        }

        /// <summary>The state that replaces the template's last generated list with the records of this run.</summary>
        public ModelState GetLastGeneratedModelState()
        {
            var ms = new ModelState("Interface911.UPDATE.UpdateLastGeneratedList");
            ms.HashTable["DataTable"] = m_generated;
            ms.HashTable["GUID"] = Helper.m_currentDTO.GUID;
            // The format's byte tells the server which last generated table to replace.
            ms.HashTable["SyncType"] = (byte)Helper.Format911;
            return ms;
        }

        private class Record
        {
            public Guid LineGuid;
            /// <summary>
            /// Initialize runs never change this, so every record written is an insert.
            /// </summary>
            public string FunctionCode = "I";
            public readonly Dictionary<string, string> Values = new Dictionary<string, string>();
        }

        /// <summary>
        /// One record per loaded row: each field from its mapping (the switch's own source and field for
        /// switch rows, the table field for the others, else the set value), else from its default.
        /// </summary>
        private void AddRecords(List<Record> records, ModelState ms, string key, string switchPrefix, string numberColumn, string lineColumn, DataTable colMap)
        {
            DataTable dt = ms.HashTable[key] as DataTable;
            if (dt == null) return;
            foreach (DataRow row in dt.Rows)
            {
                // This GUID is the key MarkChanges uses to match a record with the last generated
                // list.
                var rec = new Record { LineGuid = GuidHelper.ObjectToGuid(row[lineColumn]) };
                // A table without the number column gives "", so the NPA default is empty and
                // Calling_Number is "".
                string number = row.Table.Columns.Contains(numberColumn) ? Convert.ToString(row[numberColumn]) : "";
                foreach (var field in Format.Fields)
                {
                    // The function code is never stored in Values; FieldValue takes it from the
                    // record.
                    if (field.Key == FormatBase.FunctionCodeField) continue;
                    string value = MappedValue(colMap, field.Key, row, switchPrefix);
                    if (value == null) value = DefaultValue(field.Key, number);
                    // Every field gets an entry, at least "", so MarkChanges compares all of them.
                    rec.Values[field.Key] = value ?? "";
                }
                records.Add(rec);
            }
        }

        private string MappedValue(DataTable colMap, string field, DataRow row, string switchPrefix)
        {
            // Without a mapping table, or without its Index_911 column, every field falls back to
            // DefaultValue.
            if (colMap == null || !colMap.Columns.Contains(ColMap.Index_911)) return null;
            foreach (DataRow map in colMap.Rows)
            {
                // Mapping rows for the field are tried in order. The first with a usable source
                // field or a set value wins; rows with neither are passed over.
                if (Convert.ToString(map[ColMap.Index_911]) != field) continue;
                // Switch rows read their own column, e.g. "Cisco_Field_Name"; other rows read the
                // general field name column.
                string source = switchPrefix == null ? ColMap.Field_Name : switchPrefix + "_Field_Name";
                string sourceField = colMap.Columns.Contains(source) ? Convert.ToString(map[source]) : "";
                // The source field counts only if the loaded row's table has that column;
                // otherwise the set value is tried.
                if (sourceField != "" && row.Table.Columns.Contains(sourceField)) return Convert.ToString(row[sourceField]);
                string setValue = colMap.Columns.Contains(ColMap.Set_Value) ? Convert.ToString(map[ColMap.Set_Value]) : "";
                if (setValue != "") return setValue;
            }
            return null;
        }

        private string DefaultValue(string field, string number)
        {
            switch (field)
            {
                // A 10-character number such as "5551234567" gives NPA "555" and Calling_Number
                // "1234567". A 7-character "1234567" gives no NPA and the whole number as
                // Calling_Number.
                case "NPA": return number.Length == 10 ? number.Substring(0, 3) : null;
                case "Calling_Number": return number.Length == 10 ? number.Substring(3) : number;
                case "Customer_Name": return Helper.CompanyName;
                case "State": return Helper.State;
                case "Extract_Date": return Helper.ExtractDate;
                case "County_ID": return Helper.CountryID;
                default: return null;
            }
        }

        /// <summary>
        /// Initialize writes every record. Change writes the records new (I) or changed (C) since the
        /// last generated list, and the records of that list that are gone (D).
        /// </summary>
        private List<Record> MarkChanges(List<Record> current, DataTable lastGenerated)
        {
            // All records are written when the format keeps no last list, the run is not a change
            // run, or the state carried no last list.
            if (!Format.SupportsChangeOption || Helper.InitializeorChange != (byte)NENAStatus.C || lastGenerated == null)
                return current;
            var lineColumn = Format.SchLastGenerated.FnDirectoryLineGUID(false);
            var last = new Dictionary<Guid, DataRow>();
            // A line GUID that appears twice in the last list keeps its later row.
            foreach (DataRow dr in lastGenerated.Rows) last[GuidHelper.ObjectToGuid(dr[lineColumn])] = dr;

            var written = new List<Record>();
            var seen = new HashSet<Guid>();
            foreach (Record rec in current)
            {
                seen.Add(rec.LineGuid);
                DataRow old;
                if (!last.TryGetValue(rec.LineGuid, out old)) { rec.FunctionCode = "I"; written.Add(rec); continue; }
                // Only fields present as columns of the last list are compared. Records with no
                // difference are left out of the file.
                bool changed = rec.Values.Any(v => lastGenerated.Columns.Contains(v.Key) && Convert.ToString(old[v.Key]) != v.Value);
                if (changed) { rec.FunctionCode = "C"; written.Add(rec); }
            }
            // Lines in the last list but missing from this run get D records. These carry their
            // old values and are not added to current, so they drop out of the next last generated
            // list.
            foreach (var pair in last)
            {
                if (seen.Contains(pair.Key)) continue;
                var gone = new Record { LineGuid = pair.Key, FunctionCode = "D" };
                foreach (var field in Format.Fields)
                    if (field.Key != FormatBase.FunctionCodeField && lastGenerated.Columns.Contains(field.Key))
                        gone.Values[field.Key] = Convert.ToString(pair.Value[field.Key]);
                written.Add(gone);
            }
            return written;
        }

        private string FieldValue(Record rec, string field)
        {
            if (field == FormatBase.FunctionCodeField) return rec.FunctionCode;
            string v;
            return rec.Values.TryGetValue(field, out v) ? v : "";
        }

        private void WriteFile(List<Record> records)
        {
            var sb = new StringBuilder();
            switch (Helper.Format911)
            {
                case Format911.NENA:
                    // The header counter is the template's cycle counter, zero-padded to 6 digits.
                    if (!Helper.NoHeaderFooter) sb.AppendLine(NenaControlRecord("UHL", Fixed(Helper.CycleCounter.ToString(), 6, true)));
                    foreach (Record rec in records)
                        sb.AppendLine(string.Concat(Format.Fields.Select(f => Fixed(FieldValue(rec, f.Key), f.Value, false))));
                    // The trailer counts the records written, e.g. 42 records gives "000000042".
                    if (!Helper.NoHeaderFooter) sb.AppendLine(NenaControlRecord("UTL", Fixed(records.Count.ToString(), 9, true)));
                    File.WriteAllText(m_interfaceFileName, sb.ToString());
                    break;
                case Format911.CSV:
                    string quote = Helper.RemoveQuotesOnOutput ? "" : "\"";
                    foreach (Record rec in records)
                        sb.AppendLine(string.Join(",", Format.Fields.Select(f => quote + FieldValue(rec, f.Key).Replace("\"", "\"\"") + quote)));
                    File.WriteAllText(m_interfaceFileName, sb.ToString());
                    break;
                // XML: each field becomes a column of a "Record" table, and WriteXml writes one
                // element per record.
                default:
                    var ds = new DataSet("Interface911");
                    var dt = ds.Tables.Add("Record");
                    foreach (var f in Format.Fields) dt.Columns.Add(f.Key, typeof(string));
                    foreach (Record rec in records) dt.Rows.Add(Format.Fields.Select(f => (object)FieldValue(rec, f.Key)).ToArray());
                    ds.WriteXml(m_interfaceFileName);
                    break;
            }
        }

        /// <summary>NENA header (UHL) and trailer (UTL): extract date, company, then the counter, padded to a record's width.</summary>
        private string NenaControlRecord(string kind, string counter)
        {
            // Header and trailer take the summed field width, so they are as long as a data line.
            int width = Format.Fields.Sum(f => f.Value);
            // 3 characters of kind, 6 of date and 50 of company, then the counter. For a header
            // that is 65 characters, padded with spaces to 511.
            return Fixed(kind + Fixed(Helper.ExtractDate, 6, false) + Fixed(Helper.CompanyName, 50, false) + counter, width, false);
        }

        private static string Fixed(string value, int width, bool numeric)
        {
            value = value ?? "";
            if (value.Length > width) return value.Substring(0, width);
            // Numbers pad left with zeros, e.g. ("42", 6) gives "000042"; text pads right with
            // spaces. Too-long values keep their first width characters.
            return numeric ? value.PadLeft(width, '0') : value.PadRight(width);
        }

        /// <summary>The records of this run in the shape of the format's last generated list.</summary>
        private DataTable LastGeneratedTable(List<Record> records)
        {
            var sch = Format.SchLastGenerated;
            // Formats without a last list (XML) give null, which GetLastGeneratedModelState then
            // sends.
            if (sch == null) return null;
            var dt = new DataTable(sch.TableOrViewName());
            dt.Columns.Add(sch.FnGUID(false), typeof(Guid));
            dt.Columns.Add(sch.FnInterface911GUID(false), typeof(Guid));
            dt.Columns.Add(sch.FnDirectoryLineGUID(false), typeof(Guid));
            foreach (var f in Format.Fields) dt.Columns.Add(f.Key, typeof(string));
            foreach (Record rec in records)
            {
                DataRow dr = dt.NewRow();
                // Each row gets a new GUID of its own, while the line GUID ties it back to its
                // directory line.
                dr[sch.FnGUID(false)] = Guid.NewGuid();
                dr[sch.FnInterface911GUID(false)] = Helper.m_currentDTO.GUID;
                dr[sch.FnDirectoryLineGUID(false)] = rec.LineGuid;
                foreach (var f in Format.Fields)
                {
                    string v = FieldValue(rec, f.Key);
                    // Values are cut as in the fixed-width file. CSV fields have width 0, so their
                    // values stay whole.
                    dr[f.Key] = f.Value > 0 && v.Length > f.Value ? v.Substring(0, f.Value) : v;
                }
                dt.Rows.Add(dr);
            }
            return dt;
        }
    }
}
