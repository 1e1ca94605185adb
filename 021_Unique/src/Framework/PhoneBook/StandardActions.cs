using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Framework.PhoneBook
{
    /// <summary>
    /// The phone book's directory transfer: the numbers in use on a set (directory lines, AS5300 phones,
    /// Cisco buttons), as their phone book lookup views show them, become PhoneBookListing records linked
    /// to the line, phone or button (DirectoryLineGUID, AS5300PhoneGUID, CiscoButtonGUID); a saved lookup
    /// record is written to its listing.
    /// </summary>
    public class StandardActions
    {
        /// <summary>A lookup view, the listing column that links a listing to its record, and the update key's class.</summary>
        private static readonly Tuple<string, string>[] Sources =
        {
            Tuple.Create("DirectoryLinePhoneBookLookup", "DirectoryLineGUID"),
            Tuple.Create("As5300PhoneBookLookup", "AS5300PhoneGUID"),
            Tuple.Create("CiscoPhoneBookLookup", "CiscoButtonGUID")
        };

        /// <summary>The listing column each lookup column goes to, where the names differ (Publishing becomes Publish_Listing).</summary>
        private static readonly Dictionary<string, string> Renamed = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "Directory_Number", "Telephone_Number" },
            { "Job_Description", "Job_Title" },
            { "Key_Word", "Keyword" }
        };

        /// <summary>
        /// The Directory Transfer Manager service process: adds a listing for each number in use on a set
        /// that has none. "ReturnValue" tells how many were added.
        /// </summary>
        public static void SyncSwitchDirectory(ModelState p_modelState)
        {
            int added = 0;
            foreach (var source in Sources)
            {
                DataTable lookups = Fill("SELECT v.* FROM " + source.Item1 + " v WHERE v.GUID IS NOT NULL AND NOT EXISTS (SELECT 1 FROM PhoneBookListing p WHERE p." + source.Item2 + " = v.GUID)", source.Item1);
                var statements = lookups.Rows.Cast<DataRow>().Select(row => BuildWrite(row, source.Item2, null)).ToList();
                if (statements.Count > 0)
                    added += DatabaseCalls.ExecuteQueries(statements);
            }
            p_modelState.HashTable["ReturnValue"] = added;
        }

        /// <summary>
        /// The update of a lookup record (DirectoryLinePhoneBookLookup.UPDATE, As5300PhoneBookLookup.UPDATE,
        /// CiscoPhoneBookLookup.UPDATE): each row of the request's DataSet is written to the listing of its
        /// line, phone or button, which is added when there is none.
        /// </summary>
        public static void SyncSingleToDirectory(ModelState p_modelState)
        {
            string lookup = p_modelState.ActionKey.Split('.')[0];
            var source = Sources.FirstOrDefault(s => string.Equals(s.Item1, lookup, StringComparison.OrdinalIgnoreCase));
            if (source == null)
                throw new UniqueException("No phone book lookup is named by the action key " + p_modelState.ActionKey + ".");
            DataSet ds = p_modelState.GetValueFromHash<DataSet>("DataSet");
            var statements = new List<Sql>();
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                if (row.RowState == DataRowState.Deleted || row["GUID"] is DBNull)
                    continue;
                Guid? listing = DatabaseCalls.GenericFetchFirst<Guid?>(Sql.Builder.Append(
                    "SELECT GUID FROM PhoneBookListing WHERE " + source.Item2 + " = @0", (Guid)row["GUID"]), false);
                statements.Add(BuildWrite(row, source.Item2, listing));
            }
            p_modelState.HashTable["RecordUpdated"] = statements.Count > 0 && DatabaseCalls.ExecuteQueries(statements) > 0;
        }

        /// <summary>The insert of a new listing (listingGuid null) or the update of one from a lookup row.</summary>
        private static Sql BuildWrite(DataRow row, string linkColumn, Guid? listingGuid)
        {
            var values = new List<KeyValuePair<string, object>>();
            foreach (DataColumn column in row.Table.Columns)
            {
                string name = column.ColumnName;
                if (name.Equals("GUID", StringComparison.OrdinalIgnoreCase))
                    continue;
                object value = row[column] is DBNull ? null : row[column];
                if (name.Equals("Publishing", StringComparison.OrdinalIgnoreCase))
                    values.Add(new KeyValuePair<string, object>("Publish_Listing", value != null && Convert.ToInt32(value) != 0));
                else if (ListingColumns.Contains(name) || Renamed.ContainsKey(name))
                    values.Add(new KeyValuePair<string, object>(Renamed.ContainsKey(name) ? Renamed[name] : name, value));
            }
            var sql = Sql.Builder;
            if (listingGuid.HasValue)
            {
                sql.Append("UPDATE PhoneBookListing SET " + string.Join(", ", values.Select((v, i) => v.Key + " = @" + i)) + " WHERE GUID = @" + values.Count,
                    values.Select(v => v.Value).Concat(new object[] { listingGuid.Value }).ToArray());
            }
            else
            {
                values.Add(new KeyValuePair<string, object>(linkColumn, row["GUID"]));
                values.Add(new KeyValuePair<string, object>("GUID", Guid.NewGuid()));
                sql.Append("INSERT INTO PhoneBookListing (" + string.Join(", ", values.Select(v => v.Key))
                    + ", Sort_Order, Font_Italic, Font_Underline, Font_Bold, Print_Organization_Code, Print_Building_Number, Indent_Level, Blank_Lines_Above, Trailing_Digit_Count) VALUES ("
                    + string.Join(", ", values.Select((v, i) => "@" + i)) + ", 0, 0, 0, 0, 0, 0, 0, 0, 0)",
                    values.Select(v => v.Value).ToArray());
            }
            return sql;
        }

        /// <summary>The PhoneBookListing columns a lookup column of the same name fills.</summary>
        private static readonly HashSet<string> ListingColumns = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "Room", "SubscriberGUID", "OrganizationGUID", "Contact_Phone_Number", "Personnel", "Office_Symbol", "BuildingGUID", "SiteGUID",
            "Set_Misc_1", "Set_Misc_2", "Set_Misc_3", "Set_Misc_4", "Set_Misc_5", "Set_Misc_6", "Set_Misc_7", "Set_Misc_8", "Set_Misc_9", "Set_Misc_10",
            "Set_Misc_11", "Set_Misc_12", "Set_Misc_13", "Set_Misc_14", "Set_Misc_15", "Set_Misc_16", "Set_Misc_17", "Set_Misc_18", "Set_Misc_19", "Set_Misc_20",
            "Directory_Misc_1", "Directory_Misc_2", "Directory_Misc_3", "Directory_Misc_4", "Directory_Misc_5", "Directory_Misc_6", "Directory_Misc_7",
            "Directory_Misc_8", "Directory_Misc_9", "Directory_Misc_10"
        };

        private static DataTable Fill(string sql, string tableName)
        {
            Unique.CoreBase.Root.DAOCore.IDAOManager daoManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(null);
            Unique.CoreBase.Root.DAOCore.ICommandBuilder cmd = daoManager.CreateCommandBuilder();
            cmd.AddRawSQLText(sql);
            using (var dbCmd = cmd.BuildDbCommand())
                return daoManager.FillManager.FillDataTable(dbCmd, tableName);
        }
    }
}
