using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using ActionKeyDefinition = Unique.DTO.Table.ActionKeyDefinition;
using UserActivityLog = Unique.DTO.Table.UserActivityLog;
using UserActivityLogFieldDetail = Unique.DTO.Table.UserActivityLogFieldDetail;

namespace Unique.Framework.Logging
{
    public partial class StandardActions
    {
        /// <summary>Source written on the activity logs this class makes from a model's data.</summary>
        public const string TrackChangesSource = "Meta";

        /// <summary>
        /// Logs what the model's data changes (the first table of its "DataSet", before the
        /// changes are accepted): for every added, modified or deleted row with at least one
        /// changed field, one UserActivityLog row (the user, the action the model's key names in
        /// ActionKeyDefinition, now) and one UserActivityLogFieldDetail per changed field (old and
        /// new value as text; RecordGUID from the row's GUID column). Only fields that have a
        /// FieldCustomization row for the table are logged, since a detail names its field by
        /// that row. A model without data, or without changes, logs nothing.
        /// </summary>
        public static void TrackChangesFromModelForMeta(ModelState modelState, UserPrivileges user)
        {
            var ds = modelState?.HashTable["DataSet"] as DataSet;
            if (ds == null || ds.Tables.Count == 0) return;
            DataTable dt = ds.Tables[0];

            var changedRows = dt.Rows.Cast<DataRow>()
                .Where(r => r.RowState == DataRowState.Added || r.RowState == DataRowState.Modified || r.RowState == DataRowState.Deleted)
                .ToList();
            if (changedRows.Count == 0) return;

            using (var db = new CairsSqlServerDB())
            {
                var fields = db.Fetch<global::Unique.DTO.Table.FieldCustomization.DTOBasic>(
                        "WHERE " + global::Unique.DTO.Table.FieldCustomization.SchemaDef.FdTableName + " = @0", dt.TableName)
                    .Where(f => !string.IsNullOrEmpty(f.OriginalFieldName))
                    .GroupBy(f => f.OriginalFieldName, StringComparer.OrdinalIgnoreCase)
                    .ToDictionary(g => g.Key, g => g.First().GUID, StringComparer.OrdinalIgnoreCase);
                if (fields.Count == 0) return;

                var action = db.FirstOrDefault<ActionKeyDefinition.DTOBasic>(
                    "WHERE " + ActionKeyDefinition.SchemaDef.FdActionKey + " = @0", modelState.ActionKey ?? string.Empty);
                Guid actionGuid = action == null ? Guid.Empty : action.GUID;

                foreach (DataRow row in changedRows)
                {
                    var details = new List<UserActivityLogFieldDetail.DTOBasic>();
                    foreach (DataColumn col in dt.Columns)
                    {
                        Guid fieldGuid;
                        if (!fields.TryGetValue(col.ColumnName, out fieldGuid)) continue;
                        string oldValue = row.RowState == DataRowState.Added ? null : ValueText(row[col, DataRowVersion.Original]);
                        string newValue = row.RowState == DataRowState.Deleted ? null : ValueText(row[col, DataRowVersion.Current]);
                        if (string.Equals(oldValue, newValue, StringComparison.Ordinal)) continue;
                        details.Add(new UserActivityLogFieldDetail.DTOBasic
                        {
                            GUID = Guid.NewGuid(),
                            FieldCustomizationGUID = fieldGuid,
                            OldValue = oldValue,
                            NewValue = newValue
                        });
                    }
                    if (details.Count == 0) continue;

                    var log = new UserActivityLog.DTOBasic
                    {
                        GUID = Guid.NewGuid(),
                        UserGUID = user == null ? Guid.Empty : user.UserGUID,
                        ActionGUID = actionGuid,
                        ActivityDate = DateTime.Now,
                        Source = TrackChangesSource
                    };
                    db.Insert(log);

                    Guid? recordGuid = RecordGuid(row);
                    foreach (var d in details)
                    {
                        d.UserActivityLogGUID = log.GUID;
                        d.RecordGUID = recordGuid;
                        db.Insert(d);
                    }
                }
            }
        }

        private static Guid? RecordGuid(DataRow row)
        {
            if (!row.Table.Columns.Contains("GUID")) return null;
            object value = row.RowState == DataRowState.Deleted ? row["GUID", DataRowVersion.Original] : row["GUID"];
            return value is Guid g ? g : (Guid?)null;
        }

        private static string ValueText(object value)
        {
            return value == null || value == DBNull.Value ? null : Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
        }
    }
}
