/*
 * Applies a bulk modify or delete from a source DataTable to the target table named by a
 * BulkChangeDefinition, and reports the outcome for each source row. Before the row loop, the
 * whole find query is read into a dictionary grouped by the mapped find fields. For updates, each
 * dependency query is also read into a similar lookup, and when CaseSensitive is off both sides
 * use upper-cased values. Each source row builds a search key from the same find fields and must
 * match one record unless AllowMultiRecordUpdate is set. Its update values then come directly from
 * source columns or defaults, or as a GUID found through a dependency lookup, and per-record pass
 * and fail counts decide PASS, PARTIAL or FAIL.
 */
extern alias NPocoPackage;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Dynamic;
using System.Linq;
using System.Data.OleDb;

using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.DTO.Model;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Table;
using Unique.Framework.BulkChange.Model;
using Unique.Framework.BulkChange.Definition;

namespace Unique.Framework.BulkChange
{
    public partial class BulkChangeDataUtil
    {
        public List<Unique.DTO.Table.FieldCustomization.DTOBasic> GetFieldCustomization()
        {
            // All rows of FieldCustomization are fetched as DTOs, and the database is disposed
            // after the fetch.
            using (var db = NPocoHelper.GetDefaultDatabase())
            {
                return db.Fetch<Unique.DTO.Table.FieldCustomization.DTOBasic>("select * from FieldCustomization");
            }
        }

        /// <summary>
        /// Modify and Delete fill the report. Add returns it empty (no form offers it), and an
        /// unmatched operation returns an empty report.
        /// </summary>
        public BulkChangeReport DoBulkChange(DataTable dtSource, BulkChangeProperties blkChangeProps, OperationType operation, Unique.Framework.BulkChange.Definition.BulkChangeTargetType target)
        {
            // Modify and Delete append one RecordStatus per source row, in order, with RowIndex
            // equal to the row's position.
            BulkChangeReport report = new BulkChangeReport();
            switch (operation)
            {
                case OperationType.Add:
                    DoBulkInsert();
                    break;
                case OperationType.Modify:
                    DoBulkUpdate(dtSource, blkChangeProps, target, report);
                    break;
                case OperationType.Delete:
                    DoBulkDelete(dtSource, blkChangeProps, target, report);
                    break;
            }
            return report;
        }

        private Dictionary<String, CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>>> GetDependencyLookup(BulkChangeProperties blkChangeProps, BulkChangeDefinition blkDef, BulkChangeUtil blkChgUtil)
        {
            // Maps each external field that has a dependency definition to a lookup of its
            // dependency query rows.
            var dependencyLookup = new Dictionary<String, CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>>>();

            // One database connection serves every dependency query.
            using (var db = NPocoHelper.GetDefaultDatabase())
            {
                // Fields of all ExternalFields tables are flattened; a name listed twice makes
                // dependencyLookup.Add throw.
                foreach (var externalFld in blkDef.ExternalFields.SelectMany(tbl => tbl.Fields))
                {
                    DependencyFieldDefinition dep;
                    // A local definition wins over a global one. UpdateRecord_ResolveFields checks
                    // in the same order, so dependencyLookup[fld] exists for every field it sends
                    // to GUID resolution.
                    if (blkDef.DependencyFieldDefinitions.TryGetValue(externalFld, out dep) || blkChgUtil.GlobalDependencyFieldDefinition.TryGetValue(externalFld, out dep))
                    {
                        var lambdas = GetDependencyLambdas(blkChangeProps, dep);

                        var depDict = new CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>>(lambdas);
                        DependencyLookup_AddRows(blkChangeProps, db, dep, depDict);
                        dependencyLookup.Add(externalFld, depDict);
                    }
                }
            }

            return dependencyLookup;
        }

        private void DependencyLookup_AddRows(BulkChangeProperties blkChangeProps, Database db, DependencyFieldDefinition dep, CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>> depDict)
        {
            foreach (var record in db.Query<Dictionary<string, object>>(dep.Query))
            {
                // Rows are grouped under a copy whose values are upper-cased when CaseSensitive is
                // off, but the list keeps the original row, so the GUID read later is not altered.
                var depRecord = blkChangeProps.Process.CaseSensitive ? record : DictKeyToUpper(record);
                List<Dictionary<string, object>> depRecords;
                if (!depDict.TryGetValue(depRecord, out depRecords))
                {
                    depRecords = new List<Dictionary<string, object>>();
                    depDict.Add(depRecord, depRecords);
                }
                depRecords.Add(record);
            } 
        }

        private static List<Func<Dictionary<string, object>, object>> GetDependencyLambdas(BulkChangeProperties blkChangeProps, DependencyFieldDefinition dep)
        {
            // Adds one lambda per dependency field that has a non-empty source column or a
            // non-empty default; each lambda reads that field by name from a record dictionary.
            var lambdas = new List<Func<Dictionary<string, object>, object>>();
            string externalFld;
            foreach(var depFld in dep.DependencyFields.SelectMany(tbl=> tbl.Fields))
            { 
                if((blkChangeProps.Association.ExternalFields.TryGetValue(depFld, out externalFld) && !String.IsNullOrEmpty(externalFld)) || (blkChangeProps.Association.DefaultFields.TryGetValue(depFld, out externalFld) && !String.IsNullOrEmpty(externalFld)))
                { 
                    // depFld is a fresh variable on each foreach pass, so each lambda keeps its
                    // own field name.
                    lambdas.Add(x => x[depFld]);
                }
            }
            return lambdas;
        }

        /// <summary>
        /// A non-blank source value wins over the default. A DBNull or empty source value falls
        /// back to the default; a mapped field with neither keeps its blank value in the key, an
        /// unmapped one is left out. searchValues is only for messages, e.g. "Code: ABC, Region: WEST".
        /// </summary>
        private Dictionary<String, object> GetDependencyLookupSearchKey(BulkChangeProperties blkChangeProps, DataRow drSource, DependencyFieldDefinition dep, out string searchValues, out bool hasMapping)
        {
            hasMapping = false;
            var searchKey = new Dictionary<String, Object>();
            searchValues = "";
            object objExternalVal;
            string externalFld;
            foreach (var depFld in dep.DependencyFields.SelectMany(tbl => tbl.Fields))
            {
                // The source value is read into objExternalVal inside the condition; DBNull or an
                // empty string sends the field on to the default branch.
                if (blkChangeProps.Association.ExternalFields.TryGetValue(depFld, out externalFld) && (objExternalVal = drSource[externalFld]) != System.DBNull.Value && !String.IsNullOrEmpty(objExternalVal.ToString()))
                { 
                    var objVal = blkChangeProps.Process.CaseSensitive ? objExternalVal : ToUpper(objExternalVal);
                    searchKey.Add(depFld, objVal);
                    AppendToStringWithComma(ref searchValues, String.Format("{0}: {1}", depFld, objVal));
                }
                else if(blkChangeProps.Association.DefaultFields.TryGetValue(depFld, out externalFld))
                {
                    var objVal = blkChangeProps.Process.CaseSensitive ? externalFld : ToUpper(externalFld);
                    searchKey.Add(depFld, objVal);
                    AppendToStringWithComma(ref searchValues, depFld + ": " + objVal);
                }
                else if (blkChangeProps.Association.ExternalFields.TryGetValue(depFld, out externalFld) && !String.IsNullOrEmpty(externalFld))
                {
                    // A blank mapped value stays in the key (the lookup reads every mapped field)
                    // but is no mapping by itself, so a row of only blanks is still not looked up.
                    var objVal = blkChangeProps.Process.CaseSensitive ? drSource[externalFld] : ToUpper(drSource[externalFld]);
                    searchKey.Add(depFld, objVal);
                    AppendToStringWithComma(ref searchValues, depFld + ": " + objVal);
                    continue;
                }

                // externalFld holds the source column name or the default value from whichever
                // branch ran; if no mapping matched it is null, so that field sets no mapping.
                // Example: Code mapped to column C holding "abc", Region neither mapped nor
                // defaulted, not case sensitive: the key is {Code: "ABC"} and hasMapping is true.
                // A blank default adds its value to the key but sets no mapping.
                if (!String.IsNullOrWhiteSpace(externalFld) && !hasMapping)
                {
                    hasMapping = true;
                }
            }
            return searchKey;
        }
        private void DoBulkUpdate(DataTable dtSource, BulkChangeProperties blkChangeProps, Unique.Framework.BulkChange.Definition.BulkChangeTargetType target, BulkChangeReport report)
        {
            var blkChgUtil = new BulkChangeUtil();
            BulkChangeDefinition blkDef = blkChgUtil.BulkChangeDefinition[target];
            // With no FindQuery the whole table is read.
            var query = string.IsNullOrEmpty(blkDef.FindQuery) ? "select * from " + blkDef.Table : blkDef.FindQuery ;
            var caseSensitiveMsg = blkChangeProps.Process.CaseSensitive ? "case sensitive" : "not case sensitive";
            var strNoRecordsFoundResolutionMsg = "1. Search the existing records through Cairs or use the query and determine why the lookup failed\n" +
                "2. Widen the search criteria by unmapping additional fields in the Find section\n" + (blkChangeProps.Process.CaseSensitive ? "\n3. Turning off case sensitivity might help" : "");
            var strMultiRecordResolutionMsg = "Do any of the following : \n" +
                "1. Narrow the search criteria by mapping additional fields in the Find section\n" +
                "2. Allow more than 1 record to be updated per search criteria";

                                       
            // Both lookups are built once, before the row loop, so each source row is matched in
            // memory instead of by its own query.
            var findRecordDict = GetFindRecordDict(blkChangeProps, query);
            var dependencyLookup = GetDependencyLookup(blkChangeProps, blkDef, blkChgUtil);

            using (var db = NPocoHelper.GetDefaultDatabase(true))
            { 
                for (var i = 0; i < dtSource.Rows.Count; i++)
                {
                    // A row starts as PASS; the helpers called below overwrite the status.
                    var recStatus = new RecordStatus { RowIndex = i, Status = RecordStatus.StatusType.PASS };
                    report.Records.Add(recStatus);

                    var drSource = dtSource.Rows[i];
                    Dictionary<string, object> searchKey;
                    string searchQueryMsg;
                    GetSearchKey(blkChangeProps, drSource, out searchKey, out searchQueryMsg);
                    List<Dictionary<string, object>> findRecords;
                    // The key holds only the non-blank find fields, which are the same fields
                    // GetFindRecordDict groups on.
                    if (findRecordDict.TryGetValue(searchKey, out findRecords))
                    {
                        // With AllowMultiRecordUpdate on, every matched record is updated.
                        if (!blkChangeProps.Process.AllowMultiRecordUpdate && findRecords.Count() > 1)
                        {
                            SetRecordStatus_FoundMoreThanOneRecord(blkDef, query, caseSensitiveMsg, strMultiRecordResolutionMsg, recStatus, searchQueryMsg, findRecords);
                        }
                        else
                            UpdateRecord(blkChangeProps, blkDef, dependencyLookup, db, recStatus, drSource, findRecords, blkChgUtil);
                    }
                    else
                    {
                        SetRecordStatus_RecordNotFound(blkDef, query, caseSensitiveMsg, strNoRecordsFoundResolutionMsg, recStatus, searchQueryMsg);
                    }
                }
            }
        }

        private void UpdateRecord(BulkChangeProperties blkChangeProps, BulkChangeDefinition blkDef, Dictionary<string, CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>>> dependencyLookup, Database db, RecordStatus recStatus, DataRow drSource, List<Dictionary<string, object>> findRecords, Unique.Framework.BulkChange.Definition.BulkChangeUtil blkChgUtil)
        { 
            IDictionary<String, Object> updateRecord = new NPocoPackage::NPoco.PocoExpando(); // NPoco 6 updates a dynamic record through its PocoExpando
            // Field resolution runs first; a failed lookup marks the row FAIL and nothing is
            // written for it.
            UpdateRecord_ResolveFields(blkChangeProps, blkDef, dependencyLookup, recStatus, drSource, updateRecord, blkChgUtil);

            if (recStatus.Status == RecordStatus.StatusType.FAIL)
            {
                return;
            }

            int passCnt = 0;
            int failCnt = 0;
            foreach (var findRec in findRecords)
            { 
                try
                {
                    // Updates by the GUID column of each found record and sets only the columns in
                    // updateRecord. The returned row count is added to passCnt, while each
                    // exception adds one to failCnt. Example: three found records, two updating
                    // one row each and one throwing, give passCnt 2 and failCnt 1, so PARTIAL.
                    var rowCnt = db.Update(blkDef.Table, blkDef.GUID, updateRecord, findRec[blkDef.GUID], updateRecord.Keys);
                    passCnt += rowCnt;

                }
                catch(Exception ex)
                {
                    recStatus.Messages.Add(new StatusMessage { Message = ex.Message, DetailedMessage = ex.ToString() });
                    failCnt++;
                }
            }
            // The status is computed once after all records, from the totals.
            UpdateRecord_SetRecordStatus(recStatus, passCnt, failCnt);
        }

        private void UpdateRecord_ResolveFields(BulkChangeProperties blkChangeProps, BulkChangeDefinition blkDef, Dictionary<string, CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>>> dependencyLookup, RecordStatus recStatus, DataRow drSource, IDictionary<String, Object> updateRecord, BulkChangeUtil blkChgUtil)
        {
            // Each external field is resolved separately, so every failed lookup adds its own
            // message even after the row is already FAIL.
            foreach (var fld in blkDef.ExternalFields.SelectMany(tbl => tbl.Fields))
            {
                DependencyFieldDefinition dep;
                if (blkDef.DependencyFieldDefinitions.TryGetValue(fld, out dep) || (blkChgUtil.GlobalDependencyFieldDefinition.TryGetValue(fld, out dep)))
                {
                    UpdateRecord_ResolveGuidFields(blkChangeProps, blkDef, dependencyLookup, recStatus, drSource, updateRecord, dep, fld);

                }
                else // not GUID processing because the field or default is mapped 
                {
                    UpdateRecord_ResolveNonGuidFields(blkChangeProps, blkDef, drSource, updateRecord, fld);
                }
            }
        }

        private void UpdateRecord_SetRecordStatus(RecordStatus recStatus, int passCount, int failCount)
        { 
            var defaultResolutionMsg = "Check the exception and determine why the update failed.";
            // Also used by DoBulkDelete. No failures means PASS even when passCount is 0, that is,
            // when the statements affected no rows.
            if (failCount == 0)
            {
                recStatus.Status = RecordStatus.StatusType.PASS;
                recStatus.Messages.Add(new StatusMessage { Message = "Success", DetailedMessage = String.Format("Successfully updated {0} record(s)", passCount) });
            }
            else if (passCount == 0)
            {
                recStatus.Status = RecordStatus.StatusType.FAIL;
                if (recStatus.Messages.Count == 0) // there's an exception that is logged already... this case should never happen. Just being safe
                    recStatus.Messages.Add(new StatusMessage { Message = "Update Failed", DetailedMessage = string.Format("Failed to update {0} record(s)", failCount), Resolution = defaultResolutionMsg });
            }
            else
            {
                recStatus.Status = RecordStatus.StatusType.PARTIAL;
                recStatus.Messages.Add(new StatusMessage { Message = "Partial Success", DetailedMessage = String.Format("Successfully updated {0} record(s) and failed to update {1} record(s).", passCount, failCount), Resolution = defaultResolutionMsg });
            }
        }
        private void UpdateRecord_ResolveNonGuidFields(BulkChangeProperties blkChangeProps, BulkChangeDefinition blkDef, DataRow drSource, IDictionary<String, object> updateRecord, string fld)
        {
            object objExternalVal;
            string externalFld;

            // Example: a column holding "x" gives "x"; DBNull or "" with a default of "N" gives
            // "N"; with neither, the field is left out and the column keeps its stored value.
            if (blkChangeProps.Association.ExternalFields.TryGetValue(fld, out externalFld) && (objExternalVal = drSource[externalFld]) != System.DBNull.Value && !String.IsNullOrEmpty(objExternalVal.ToString()))
            {
                updateRecord.Add(fld, objExternalVal); // if map fields add external field data to update record
            }
            else if (blkChangeProps.Association.DefaultFields.TryGetValue(fld, out externalFld))
            {
                updateRecord.Add(fld, externalFld);
            }
        }

        private void UpdateRecord_ResolveGuidFields(BulkChangeProperties blkChangeProps, BulkChangeDefinition blkDef, Dictionary<string, CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>>> dependencyLookup, RecordStatus recStatus, DataRow drSource, IDictionary<String, object> updateRecord, DependencyFieldDefinition dep, string fld)
        { 
            string searchValues;
            bool hasMapping;

            var searchKey = GetDependencyLookupSearchKey(blkChangeProps, drSource, dep, out searchValues, out hasMapping); // the key to lookup the dependency
            if (hasMapping) // if there is no mapping, don't search since the field will default to Source Data at save
            {
                List<Dictionary<string, object>> depRecords;
                // depRecords is null when the key is absent. The indexer does not throw, because
                // GetDependencyLookup added an entry for this field.
                if (dependencyLookup[fld].TryGetValue(searchKey, out depRecords) && depRecords.Count == 1)
                {
                    // The matched record's GuidFieldName value, not the source text, becomes the
                    // field's new value.
                    var objExterVal = depRecords[0][dep.GuidFieldName];
                    updateRecord.Add(fld, objExterVal); // if map fields add external field data to update record
                }
                else // no records or more 1 record return
                {
                    // Zero matches and several matches both fail; the resolution text adds a
                    // second step only when records were found.
                    recStatus.Status = RecordStatus.StatusType.FAIL;
                    recStatus.Messages.Add(new StatusMessage()
                    {
                        Message = "Lookup failed for field " + fld,
                        DetailedMessage = "Only 1 record is expected but found " + (depRecords == null ? "no record" : (depRecords.Count + " records")) + " for the search criteria [ " + searchValues + " ], using the query [ " + SingleLine(dep.Query) + " ].",
                        Resolution = "1.(admin) Run the lookup query in SQL Server and determine why the search failed. \n" + (depRecords == null ? "" : "2. Examine the matched records and see why multiple records are returned. This is usually solved by narrowing the search down with additional lookup fields."),
                        Records = depRecords
                    });
                }
            }
        }
        private void SetRecordStatus_RecordNotFound(BulkChangeDefinition blkDef, string query, string caseSensitiveMsg, string strNoRecordsFoundResolutionMsg, RecordStatus recStatus, string searchQueryMsg)
        {
            // Shared by update and delete; each caller passes its own resolution text.
            recStatus.Status = RecordStatus.StatusType.FAIL;
            recStatus.Messages.Add(new StatusMessage()
            {
                Message = "Record not found",
                DetailedMessage = "Bulk Change process queried against the " + blkDef.Table + " table using the query [ " + query + " ] with search criteria [" + searchQueryMsg + "], " + caseSensitiveMsg + ". No records were found.",
                Resolution = strNoRecordsFoundResolutionMsg
            });
        }
        private void SetRecordStatus_FoundMoreThanOneRecord(BulkChangeDefinition blkDef, string query, string caseSensitiveMsg, string strMultiRecordResolutionMsg, RecordStatus recStatus, string searchQueryMsg, List<Dictionary<string, object>> findRecords)
        {
            // The matched records are attached so the report can show them.
            recStatus.Status = RecordStatus.StatusType.FAIL;
            recStatus.Messages.Add(new StatusMessage()
            {
                Message = "Found more than 1 record",
                DetailedMessage = String.Format("Bulk Change process queried against the table {0} using the query [ {1} ] and search criteria [{2}], {3}. Found {4} records when only 1 was expected.", blkDef.Table, query, searchQueryMsg, caseSensitiveMsg, findRecords.Count),
                Resolution = strMultiRecordResolutionMsg,
                Records = findRecords
            });
        }
        private void GetSearchKey(BulkChangeProperties blkChangeProps, DataRow drSource, out Dictionary<string, object> searchKey, out string searchQueryMsg)
        {
            searchKey = new Dictionary<string, object>();
            searchQueryMsg = "";
            // Find fields with a blank source column are skipped, the same filter
            // GetFindRecordDict uses, so both keys carry the same field names. Example: FindFields
            // {Code: "SrcCode", Name: ""} with SrcCode "abc", not case sensitive, gives key {Code:
            // "ABC"} and the message "Code: abc", since the message keeps the source value as is.
            foreach (var findFld in blkChangeProps.Association.FindFields)
            {
                if (!String.IsNullOrWhiteSpace(findFld.Value)) // if not empty add to the search key
                {
                    searchKey.Add(findFld.Key,
                        blkChangeProps.Process.CaseSensitive ? drSource[findFld.Value] : ToUpper(drSource[findFld.Value]));
                    if (searchQueryMsg != "")
                    {
                        searchQueryMsg += ", ";
                    }
                    searchQueryMsg += String.Format("{0}: {1}", findFld.Key, drSource[findFld.Value]);
                }
            }
        }
        private CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>> GetFindRecordDict(BulkChangeProperties blkChangeProps, String query)
        {
            var findFldLambdas = new List<Func<Dictionary<string, object>, object>>();
            foreach (var fndFld in blkChangeProps.Association.FindFields)
            {
                if (!String.IsNullOrWhiteSpace(fndFld.Value))
                {
                    // fndFld.Key is the destination field name, so the lambdas read table columns
                    // from a queried record.
                    findFldLambdas.Add(x => x[fndFld.Key]);
                }
            }

            var findsDictionary = new CompositeDictionary<Dictionary<string, object>, List<Dictionary<string, object>>>(findFldLambdas);
            using (var db = NPocoHelper.GetDefaultDatabase(true))
            {
                foreach (var record in db.Query<Dictionary<string, object>>(query))
                {
                    // The key copy is upper-cased when CaseSensitive is off, while the list stores
                    // the original record, so its GUID is used unchanged.
                    var upperRecord = blkChangeProps.Process.CaseSensitive ? record : DictKeyToUpper(record);

                    List<Dictionary<string, object>> records;
                    if (!findsDictionary.TryGetValue(upperRecord, out records))
                    { 
                        records = new List<Dictionary<string, object>>();
                        findsDictionary.Add(upperRecord, records);
                    }
                    records.Add(record);
                }
            }

            return findsDictionary;
        }

        private Dictionary<string, object> DictKeyToUpper(Dictionary<string, object> dict)
        {
            // Only values are upper-cased; keys are copied as they are, so the lambdas still find
            // their field names.
            var newDict = new Dictionary<string, object>();
            foreach (var keyValuePair in dict)
            {
                newDict.Add(keyValuePair.Key, ToUpper(keyValuePair.Value));
            }
            return newDict;
        }
        /// <summary>
        /// null and DBNull map to "", so they compare equal to an empty string. Upper-casing uses
        /// the current culture.
        /// </summary>
        /// <summary>
        /// The first commit calls this with no rows or target, so an Add changes nothing and its
        /// report stays empty (the details window offers no Add).
        /// </summary>
        private void DoBulkInsert()
        {
        }

        /// <summary>
        /// Deletes the records each source row finds through the find fields, as DoBulkUpdate finds
        /// the records it updates: one record, or all of them with AllowMultiRecordUpdate.
        /// </summary>
        private void DoBulkDelete(DataTable dtSource, BulkChangeProperties blkChangeProps, Unique.Framework.BulkChange.Definition.BulkChangeTargetType target, BulkChangeReport report)
        {
            // A fresh BulkChangeUtil supplies the definition; deletes need no dependency lookup.
            BulkChangeDefinition blkDef = new BulkChangeUtil().BulkChangeDefinition[target];
            var query = string.IsNullOrEmpty(blkDef.FindQuery) ? "select * from " + blkDef.Table : blkDef.FindQuery;
            var caseSensitiveMsg = blkChangeProps.Process.CaseSensitive ? "case sensitive" : "not case sensitive";
            var findRecordDict = GetFindRecordDict(blkChangeProps, query);
            using (var db = NPocoHelper.GetDefaultDatabase(true))
            {
                for (var i = 0; i < dtSource.Rows.Count; i++)
                {
                    var recStatus = new RecordStatus { RowIndex = i, Status = RecordStatus.StatusType.PASS };
                    report.Records.Add(recStatus);
                    Dictionary<string, object> searchKey;
                    string searchQueryMsg;
                    GetSearchKey(blkChangeProps, dtSource.Rows[i], out searchKey, out searchQueryMsg);
                    List<Dictionary<string, object>> findRecords;
                    if (!findRecordDict.TryGetValue(searchKey, out findRecords))
                    {
                        SetRecordStatus_RecordNotFound(blkDef, query, caseSensitiveMsg, "Search the existing records and determine why the lookup failed", recStatus, searchQueryMsg);
                        // A missing or ambiguous match skips the delete and leaves only the FAIL
                        // status.
                        continue;
                    }
                    if (!blkChangeProps.Process.AllowMultiRecordUpdate && findRecords.Count > 1)
                    {
                        SetRecordStatus_FoundMoreThanOneRecord(blkDef, query, caseSensitiveMsg, "Narrow the search criteria or allow more than 1 record per search criteria", recStatus, searchQueryMsg, findRecords);
                        continue;
                    }
                    int passCnt = 0, failCnt = 0;
                    foreach (var findRec in findRecords)
                    {
                        try
                        {
                            // The table and key column names come from the definition and are
                            // joined into the SQL text, while the GUID value goes in as parameter
                            // @0; Execute returns the affected row count.
                            passCnt += db.Execute("DELETE FROM " + blkDef.Table + " WHERE " + blkDef.GUID + " = @0", findRec[blkDef.GUID]);
                        }
                        catch (Exception ex)
                        {
                            recStatus.Messages.Add(new StatusMessage { Message = ex.Message, DetailedMessage = ex.ToString() });
                            failCnt++;
                        }
                    }
                    // Counts roll up as they do for updates, so the success text reads "updated".
                    UpdateRecord_SetRecordStatus(recStatus, passCnt, failCnt);
                }
            }
        }

        private string ToUpper(object v)
        {
            // Returns a string for any value, e.g. 12 becomes "12" and "abc" becomes "ABC".
            if (v == null || v == System.DBNull.Value)
            {
                return "";
            }
            return v.ToString().ToUpper();
        }

        private string SingleLine(string s)
        {
            // Example: "select *\n   from T\n" becomes "select * from T".
            var result = System.Text.RegularExpressions.Regex.Replace(s, @"\n+\s*", " ").Trim();
            return result;
        }
        private void AppendToStringWithComma(ref string str, String appendTxt)
        { 
            // Separates entries with ", " only after the first, e.g. "" then "A: 1" then "B: 2"
            // gives "A: 1, B: 2".
            if (str != "")
                str += ", ";
            str += appendTxt;
        }
    }
}
