/*
 * Collects what one template run needs: the helper's current template and its GUID, plus the
 * dial-plan table and column mapping taken from the model state's HashTable. Each Load…DataCommand
 * class builds a raw SQL select through the shared Fill, filtered by the quoted GUID list that
 * IncludedNumberPlans produces. The results match the Dt properties that UpdateModelInterfaceData
 * writes back into the HashTable under the Key constants. The helper must already have a current
 * row, because the constructor reads m_currentDTO.GUID. Each LoadData calls its
 * LoadData_LoadSingle with empty strings, which adds no number filter.
 */
using System;
using System.Data;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities;

namespace Unique.Framework.SystemSetting.Data.Interface911
{
    /// <summary>
    /// What the 911 loader reads (the template, its number plans and column mapping, from the model
    /// state) and what it loads back into the state for the file writer.
    /// </summary>
    public class InterfaceDataParams
    {
        /// <summary>
        /// Keys under which the HashTable holds the inputs (dial plans and column mapping) and
        /// receives the loaded tables.
        /// </summary>
        internal const string KeyDialPlans = "DialPlans";
        internal const string KeyColumnMapping = "ColumnMapping";
        internal const string KeyIncluded = "IncludedCairsData";
        internal const string KeyCisco = "CiscoCairsData";
        internal const string KeyAS5300 = "AS5300CairsData";
        internal const string KeyCALTETIX = "CALTETIXCairsData";

        public InterfaceDataParams(ModelState modelState, Interface911FieldHelper help911)
        {
            ModelState = modelState;
            Help911 = help911;
            // Throws while the helper has no current row, since m_currentDTO is null until
            // CurrentRow runs.
            Interface911GUID = help911.m_currentDTO.GUID;
            DataSet dialPlans = modelState.HashTable[KeyDialPlans] as DataSet;
            // A missing or tableless DialPlans entry gives an empty table, so IncludedNumberPlans
            // returns "NULL" instead of throwing.
            DtNumberPlanBySiteAndSwitchTemp = dialPlans != null && dialPlans.Tables.Count > 0 ? dialPlans.Tables[0] : new DataTable();
            // The as cast gives null when the key is absent or holds something other than a
            // DataTable.
            DtColMap = modelState.HashTable[KeyColumnMapping] as DataTable;
        }

        public ModelState ModelState { get; private set; }
        public Interface911FieldHelper Help911 { get; private set; }
        public Guid Interface911GUID { get; private set; }
        public bool UpdateCycle { get; set; }

        public DataTable DtColMap { get; set; }
        /// <summary>The number plans of the template (NumberPlanMain rows with Include).</summary>
        public DataTable DtNumberPlanBySiteAndSwitchTemp { get; set; }
        public DataTable DtIncludedCairsData { get; set; }
        public DataTable DtCiscoCairsData { get; set; }
        public DataTable DtAS5300CairsData { get; set; }
        public DataTable DtCALTETIXCairsData { get; set; }
        public DataTable DtLastGenerated { get; set; }

        /// <summary>Puts the loaded tables into the model state for the file writer.</summary>
        public void UpdateModelInterfaceData()
        {
            // All five tables are written even when null, replacing whatever each key held before.
            ModelState.HashTable[KeyIncluded] = DtIncludedCairsData;
            ModelState.HashTable[KeyCisco] = DtCiscoCairsData;
            ModelState.HashTable[KeyAS5300] = DtAS5300CairsData;
            ModelState.HashTable[KeyCALTETIX] = DtCALTETIXCairsData;
            ModelState.HashTable[Unique.CAIRS.Common.StateItems.Template911.LastGeneratedDataTable] = DtLastGenerated;
        }

        /// <summary>The GUIDs of the number plans ticked for the template.</summary>
        internal string IncludedNumberPlans()
        {
            var guids = new System.Collections.Generic.List<string>();
            foreach (DataRow dr in DtNumberPlanBySiteAndSwitchTemp.Rows)
            {
                // Deleted rows are skipped because reading a field of a deleted DataRow throws; an
                // unticked or unreadable Include also skips the row.
                if (dr.RowState == DataRowState.Deleted || !ConvHelper.TryBoolean(dr["Include"], false)) continue;
                // Each GUID is quoted for the SQL IN list, e.g. two ticked plans give
                // 'guid1','guid2'.
                guids.Add("'" + GuidHelper.ObjectToGuid(dr["GUID"]).ToString() + "'");
            }
            // With no plan ticked, "IN (NULL)" matches no row, so the queries return empty tables
            // instead of failing on an empty "IN ()".
            return guids.Count == 0 ? "NULL" : string.Join(",", guids);
        }

        /// <summary>Runs a select and returns its rows.</summary>
        internal static DataTable Fill(string tableName, Action<ICommandBuilder> build)
        {
            IDAOManager daoManager = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder cb = daoManager.CreateCommandBuilder();
            // The caller's lambda appends its SQL text and expressions to cb before the command is
            // built.
            build(cb);
            var dt = new DataTable(tableName);
            // The outer joins leave the joined table's columns empty: its keys and non-null rules don't hold here.
            var ds = new DataSet { EnforceConstraints = false };
            ds.Tables.Add(dt);
            using (DbCommand cmd = cb.BuildDbCommand(true))
            using (DbDataReader reader = daoManager.ExecutionManager.ExecuteReader(cmd))
            {
                // Load reads every row before the reader and command are disposed.
                dt.Load(reader);
            }
            // Load may copy keys and read-only, unique and non-null rules from the reader's
            // schema; dropping them here lets the caller edit rows and add ones with empty fields.
            dt.PrimaryKey = null;
            dt.Constraints.Clear();
            foreach (DataColumn c in dt.Columns) { c.ReadOnly = false; c.AllowDBNull = true; c.Unique = false; }
            // A DataTable can belong to only one DataSet, so it is detached here to let the caller
            // add it to another.
            ds.Tables.Remove(dt);
            return dt;
        }
    }

    /// <summary>
    /// The numbers of the template's number plans (NumberPlanListing, with their standard directory
    /// entry when there is one).
    /// </summary>
    internal static class LoadDialPlanIncludedDataCommand
    {
        /// <summary>
        /// Empty strings add no number filter.
        /// </summary>
        public static DataTable LoadData(InterfaceDataParams p) { return LoadData_LoadSingle(p, "", "", ""); }

        public static DataTable LoadData_LoadSingle(InterfaceDataParams p, string lookupNumber, string site, string switchName)
        {
            return InterfaceDataParams.Fill("NumberPlanListing", cb =>
            {
                // The left join keeps listings that have no standard directory entry; their
                // StandardDirectory columns come back empty.
                cb.AddRawSQLText("SELECT NumberPlanListing.*, StandardDirectory.* FROM NumberPlanListing" +
                    " LEFT JOIN StandardDirectory ON StandardDirectory.NumberPlanListingGUID = NumberPlanListing.GUID" +
                    " WHERE NumberPlanListing.Date_Last_Deleted IS NULL AND NumberPlanListing.NumberPlanGUID IN (" + p.IncludedNumberPlans() + ")");
                // Keeping only rows with a StandardDirectory GUID turns the left join into an
                // inner one, so listings without a standard entry drop out.
                if (p.Help911.StandardRecordsOnly) cb.AddRawSQLText(" AND StandardDirectory.GUID IS NOT NULL");
                // AddSQLExpression adds only the comparison, so the " AND " separator is written
                // before it.
                if (lookupNumber != "") { cb.AddRawSQLText(" AND "); cb.AddSQLExpression("NumberPlanListing.Directory_Number", "=", lookupNumber, DbType.String); }
            });
        }
    }

    /// <summary>The Cisco directory numbers of the template's number plans.</summary>
    internal static class LoadCiscoDataCommand
    {
        public static DataTable LoadData(InterfaceDataParams p) { return LoadData_LoadSingle(p, "", "", ""); }

        public static DataTable LoadData_LoadSingle(InterfaceDataParams p, string lookupNumber, string site, string switchName)
        {
            return InterfaceDataParams.Fill("CiscoDirectory", cb =>
            {
                // The inner join drops Cisco rows whose listing is missing; NumberPlanGUID is
                // added so each row shows its plan.
                cb.AddRawSQLText("SELECT CiscoDirectory.*, NumberPlanListing.NumberPlanGUID FROM CiscoDirectory" +
                    " INNER JOIN NumberPlanListing ON NumberPlanListing.GUID = CiscoDirectory.NumberPlanListingGuid" +
                    " WHERE NumberPlanListing.NumberPlanGUID IN (" + p.IncludedNumberPlans() + ")");
                if (lookupNumber != "") { cb.AddRawSQLText(" AND "); cb.AddSQLExpression("CiscoDirectory.Directory_Number", "=", lookupNumber, DbType.String); }
            });
        }
    }

    /// <summary>The AS5300 phones of the template's number plans.</summary>
    internal static class LoadAS5300DataCommand
    {
        public static DataTable LoadData(InterfaceDataParams p) { return LoadData_LoadSingle(p, "", "", ""); }

        public static DataTable LoadData_LoadSingle(InterfaceDataParams p, string lookupNumber, string site, string switchName)
        {
            return InterfaceDataParams.Fill("AS5300Phone", cb =>
            {
                // As with Cisco, only phones whose listing is in a ticked plan are returned.
                cb.AddRawSQLText("SELECT AS5300Phone.*, NumberPlanListing.NumberPlanGUID FROM AS5300Phone" +
                    " INNER JOIN NumberPlanListing ON NumberPlanListing.GUID = AS5300Phone.NumberPlanListingGuid" +
                    " WHERE NumberPlanListing.NumberPlanGUID IN (" + p.IncludedNumberPlans() + ")");
                if (lookupNumber != "") { cb.AddRawSQLText(" AND "); cb.AddSQLExpression("AS5300Phone.User_Directory_Number", "=", lookupNumber, DbType.String); }
            });
        }
    }

    /// <summary>The CALTETIX addresses whose number is a listing of the template's number plans on the same switch.</summary>
    internal static class LoadCALTETIXDataCommand
    {
        public static DataTable LoadData(InterfaceDataParams p) { return LoadData_LoadSingle(p, "", "", ""); }

        public static DataTable LoadData_LoadSingle(InterfaceDataParams p, string lookupNumber, string site, string switchName)
        {
            return InterfaceDataParams.Fill("CALTETIXAddress", cb =>
            {
                // Matching on both number and switch keeps a CALTETIX number from matching a
                // listing with the same number on another switch.
                cb.AddRawSQLText("SELECT CALTETIXAddress.*, NumberPlanListing.NumberPlanGUID FROM CALTETIXAddress" +
                    " INNER JOIN NumberPlanListing ON NumberPlanListing.Directory_Number = CALTETIXAddress.CALTETIX_Address_Number" +
                    " AND NumberPlanListing.SwitchGUID = CALTETIXAddress.SwitchGUID" +
                    " WHERE NumberPlanListing.NumberPlanGUID IN (" + p.IncludedNumberPlans() + ")");
                if (lookupNumber != "") { cb.AddRawSQLText(" AND "); cb.AddSQLExpression("CALTETIXAddress.CALTETIX_Address_Number", "=", lookupNumber, DbType.String); }
            });
        }
    }

    /// <summary>The emergency response locations of the buildings (their extension is the number).</summary>
    internal static class LoadERLDataCommand
    {
        public static DataTable LoadData(InterfaceDataParams p) { return LoadData_LoadSingle(p, ""); }

        public static DataTable LoadData_LoadSingle(InterfaceDataParams p, string lookupNumber)
        {
            return InterfaceDataParams.Fill("BuildingEmergencyResponseLocation", cb =>
            {
                // This query has no number-plan filter, so it returns every location; the left
                // join keeps locations whose building is missing.
                cb.AddRawSQLText("SELECT BuildingEmergencyResponseLocation.*, Building.* FROM BuildingEmergencyResponseLocation" +
                    " LEFT JOIN Building ON Building.GUID = BuildingEmergencyResponseLocation.BuildingGUID");
                // WHERE instead of AND, because this query has no earlier condition.
                if (lookupNumber != "") { cb.AddRawSQLText(" WHERE "); cb.AddSQLExpression("BuildingEmergencyResponseLocation.Emergency_Location_Extension", "=", lookupNumber, DbType.String); }
            });
        }
    }

    /// <summary>The format's last generated list of the template (what the change file is compared with).</summary>
    internal static class LoadLastGeneratedDataCommand
    {
        public static DataTable LoadData(InterfaceDataParams p, IFormatManager format)
        {
            var sch = format.SchLastGenerated;
            // A format with no last-generated schema gives null instead of a table.
            if (sch == null) return null;
            return InterfaceDataParams.Fill(sch.TableOrViewName(), cb =>
            {
                cb.AddRawSQLText("SELECT * FROM " + sch.TableOrViewName() + " WHERE ");
                // Only the rows generated for this template are read.
                cb.AddSQLExpression(sch.FnInterface911GUID(false), "=", p.Interface911GUID, DbType.Guid);
            });
        }
    }
}
