/*
 * Serves the custom-order screens through static methods that read and write the request's
 * ModelState HashTable, directly or through a helper wrapping it. The work-flow dropdown goes into
 * the request's DataSet, on-demand lists go under "Data", and the work flow and components pass
 * through WorkFlowModelHelper.WorkFlow and ComponentModelHelper.Component. An existing order's
 * work flow is read from its per-order rows, while a new order's is built from the definition that
 * WorkFlowDataLoader returns. SaveWorkFlow writes the loaded shape back, matching work centers by
 * their WorkOrderWorkCenterAssoc GUID. IsWorkCenterAllowed decides both which fields load as
 * editable and which field values are written on save.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.CoreBase.Root.DAOCore;
using Unique.Framework.Orders.CustomBO.Component.Model;
using Unique.Framework.Orders.CustomBO.WorkFlow.Model;
using Unique.Framework.WorkFlow.Data;
using Unique.Framework.WorkFlow.Model;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Framework.Orders.CustomBO
{
    /// <summary>
    /// The custom-order screens' work flow: the work-flow dropdown of an order, the order's work flow
    /// (its time frames, the work centers acting in each, their fields) loaded from the order's
    /// WorkOrderWorkCenterAssoc, WorkOrderFieldPosition and WorkOrderField rows or, for a new order,
    /// from its work flow's definition, saved back, the lists a work center loads on demand, and the
    /// order's components by the component types its work flow attaches.
    /// </summary>
    public class StandardActions
    {
        /// <summary>Current_Status of the work center an order waits on, and of the others (016 WorkOrderMain.CurrentStatus).</summary>
        private const byte StatusOpen = 0;
        /// <summary>
        /// Written on save for every work center that is not active; on load, any Current_Status
        /// other than StatusOpen leaves the work center inactive.
        /// </summary>
        private const byte StatusReadOnly = 6;

        /// <summary>
        /// The component types of WorkFlowComponentAssociation.Data_Component (016 woDataComponents.componentType), by
        /// the names the order screen gives its component tabs.
        /// </summary>
        private static readonly string[] ComponentTypeNames =
        {
            "Set Device", "Circuit", "Subscriber", "Account", "Cell Phone", "Authorization Code", "General Task",
            "Land Radio", "AS5300 Set", "Cisco Set", "Hardware", "Standard Set Device", "Bulk Import Project",
            "HGs", "SBCServers", "VMBox", "ESTACareSquadOrderAssoc", "SetRelocateAssoc", "SetReactivateAssoc", "NotApplicable"
        };

        /// <summary>
        /// Adds the enabled work flows of the order's kind (order or trouble) to the request's DataSet as the
        /// dropdown of its WorkFlowGUID column (ValueKEY = GUID, DataVALUE = name).
        /// </summary>
        public static void LoadWorkFlowDropdown(ModelState p_modelState)
        {
            // Read first because the query below lists only work flows of this kind.
            bool isTrouble = new OrderMainLoadModel(p_modelState).IsTrouble;
            DataSet ds = p_modelState.HashTable["DataSet"] as DataSet;
            // With no DataSet in the request, one is created and stored, so the dropdown table
            // always has a place to go.
            if (ds == null)
            {
                ds = new DataSet();
                p_modelState.HashTable["DataSet"] = ds;
            }

            const string column = "WorkFlowGUID";
            string dropdownTableName = Unique.CoreBase.Binding.ADONet.Properties.DropDownTableName(column);
            // Removes a dropdown table left by an earlier call, since adding a second table of the
            // same name to a DataSet throws DuplicateNameException.
            if (ds.Tables.Contains(dropdownTableName))
                ds.Tables.Remove(dropdownTableName);

            IDAOManager daoManager = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder cmd = daoManager.CreateCommandBuilder();
            cmd.AddRawSQLText("SELECT GUID AS ValueKEY, WorkFlow_Name AS DataVALUE FROM WorkFlowMain");
            cmd.AddWhereClause();
            // ISNULL treats a NULL flag as 0, so work flows with Disabled or IsTroubleWorkFlow
            // unset count as enabled order work flows.
            cmd.AddRawSQLText("ISNULL(Disabled, 0) = 0");
            cmd.AddAndClause();
            cmd.AddSQLExpression("ISNULL(IsTroubleWorkFlow, 0)", "=", isTrouble, DbType.Boolean);
            cmd.AddOrderByClause();
            cmd.AddRawSQLText("WorkFlow_Name");
            using (var dbCmd = cmd.BuildDbCommand())
            {
                DataTable dtDrop = daoManager.FillManager.FillDataTable(dbCmd, dropdownTableName);
                // The name is set explicitly so the table sits under the name the binding derives
                // from the column.
                dtDrop.TableName = dropdownTableName;
                ds.Tables.Add(dtDrop);
            }

            // Only the first table's WorkFlowGUID column is marked. When the DataSet was just
            // created, table 0 is the dropdown table itself, which has only ValueKEY and
            // DataVALUE, so nothing is marked.
            if (ds.Tables.Count > 0 && ds.Tables[0].Columns.Contains(column))
            {
                DataColumn workFlowColumn = ds.Tables[0].Columns[column];
                Unique.CoreBase.Binding.ADONet.Properties.set_ColumnDropdownIsPreloaded(workFlowColumn, true);
                Unique.CoreBase.Binding.ADONet.Properties.set_ColumnIsDropdown(workFlowColumn, true);
            }
        }

        /// <summary>
        /// Answers a work flow's on-demand request (AsyncDataRequest): "AsyncDataType" names the list,
        /// "GUID" its owner; the list goes under "Data". AuthorizedUsers: the users whose profiles hold the
        /// work center of an order's work center (owner: the WorkOrderWorkCenterAssoc row). UnassignedFields:
        /// the order's fields that no work center holds (same owner). FieldCodes: the choices of a dropdown
        /// field (owner: the WorkOrderField row).
        /// </summary>
        public static void LoadCustomAsyncData(ModelState p_modelState)
        {
            // Any value other than the three request names falls to the default case and throws.
            string dataType = StringManip.ObjectToString(p_modelState.HashTable["AsyncDataType"]);
            // What this GUID names depends on the request: a WorkOrderWorkCenterAssoc row for the
            // first two, a WorkOrderField row for FieldCodes.
            Guid ownerGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable["GUID"]);
            switch (dataType)
            {
                case AsyncDataRequest.AuthorizedUsers:
                    // DISTINCT, because one user can reach the same work center through several
                    // profiles; disabled users and users excluded from assignments are dropped.
                    // Each row becomes a WorkCenterUser named by DisplayName.
                    p_modelState.HashTable["Data"] = DatabaseCalls.GenericFetch<UserRow>(Sql.Builder.Append(
                        @"SELECT DISTINCT u.GUID, u.Last_Name, u.First_Name, u.User_Name
                          FROM WorkOrderWorkCenterAssoc wc
                          JOIN Profile_Work_Center_Association pw ON pw.WorkCenterGUID = wc.WorkCenterGUID
                          JOIN UserProfileAssoc up ON up.ProfileGUID = pw.ProfileGUID
                          JOIN User_Main u ON u.GUID = up.UserGUID
                          WHERE wc.GUID = @0 AND ISNULL(u.Disabled, 0) = 0 AND ISNULL(u.Exclude_From_Work_Order_Assignments, 0) = 0
                          ORDER BY u.Last_Name, u.First_Name", ownerGuid), false)
                        .Select(u => new WorkCenterUser { GUID = u.GUID, Name = u.DisplayName }).ToList();
                    break;
                case AsyncDataRequest.UnassignedFields:
                    // Returns the order's fields that have no WorkOrderFieldPosition row. The LEFT
                    // JOIN keeps fields with no custom definition; their Field_Type is null, so
                    // they become plain fields. Passing true makes every one editable.
                    p_modelState.HashTable["Data"] = DatabaseCalls.GenericFetch<FieldRow>(Sql.Builder.Append(
                        FieldSelect + @" FROM WorkOrderWorkCenterAssoc wc
                          JOIN WorkOrderField f ON f.OrderGUID = wc.OrderGUID
                          LEFT JOIN WorkFlowCustomField cf ON cf.Field_Name = f.Standard_Field_Name
                          WHERE wc.GUID = @0 AND ISNULL(f.Deleted, 0) = 0
                            AND NOT EXISTS (SELECT 1 FROM WorkOrderFieldPosition p WHERE p.OrderFieldGUID = f.GUID)
                          ORDER BY f.Standard_Field_Name", ownerGuid), false)
                        .Select(f => ToOrderField(f, true)).ToList();
                    break;
                case AsyncDataRequest.FieldCodes:
                    // The inner joins give an empty list for a field with no custom definition or
                    // no values; codes are sorted by SortOrder, then DataValue.
                    p_modelState.HashTable["Data"] = DatabaseCalls.GenericFetch<CodeRow>(Sql.Builder.Append(
                        @"SELECT v.DataValue, v.DataDescription
                          FROM WorkOrderField f
                          JOIN WorkFlowCustomField cf ON cf.Field_Name = f.Standard_Field_Name
                          JOIN WorkFlowCustomDropDownValues v ON v.CustomField_GUID = cf.GUID
                          WHERE f.GUID = @0
                          ORDER BY v.SortOrder, v.DataValue", ownerGuid), false)
                        .Select(c => new OrderFieldCode { Code = c.DataValue, Value = c.DataDescription }).ToList();
                    break;
                default:
                    throw new UniqueException("Unknown work flow data request: " + dataType);
            }
        }

        /// <summary>
        /// Loads the work flow of the order named under "GUID" as it stands: a time frame per Time_Frame of
        /// its work centers, each work center with its user, message, whether the order waits on it, and
        /// its fields in their positions. Fields of work centers the user may not use are read-only.
        /// </summary>
        public static void LoadWorkFlow(WorkFlowModelHelper p_helper)
        {
            Guid orderGuid = p_helper.OrderGUID;
            var main = new WorkFlowMain { OrderGUID = orderGuid };

            // Sorted by time frame and then by position, so GroupBy, which keeps first-appearance
            // order, yields ascending time frames with work centers in position order.
            List<WorkCenterRow> workCenters = DatabaseCalls.GenericFetch<WorkCenterRow>(Sql.Builder.Append(
                @"SELECT wc.GUID, wc.WorkCenterGUID, wc.Time_Frame, wc.Current_Status, wc.SentToUserGUID, wc.AttnMsg,
                         c.Work_Center_Name, u.Last_Name, u.First_Name, u.User_Name
                  FROM WorkOrderWorkCenterAssoc wc
                  LEFT JOIN WorkCenter c ON c.GUID = wc.WorkCenterGUID
                  LEFT JOIN User_Main u ON u.GUID = wc.SentToUserGUID
                  WHERE wc.OrderGUID = @0
                  ORDER BY wc.Time_Frame, wc.PositionInTimeFrame", orderGuid), false);
            // Only fields that have a position row are read, sorted by FieldPosition; the extra
            // OrderWorkCenterGUID column ties each field to its work-center row.
            List<FieldRow> fields = DatabaseCalls.GenericFetch<FieldRow>(Sql.Builder.Append(
                FieldSelect + @", p.OrderWorkCenterGUID
                  FROM WorkOrderFieldPosition p
                  JOIN WorkOrderField f ON f.GUID = p.OrderFieldGUID
                  LEFT JOIN WorkFlowCustomField cf ON cf.Field_Name = f.Standard_Field_Name
                  WHERE p.OrderGUID = @0 AND ISNULL(f.Deleted, 0) = 0
                  ORDER BY p.FieldPosition", orderGuid), false);

            foreach (var group in workCenters.GroupBy(w => w.Time_Frame))
            {
                TimeFrame timeFrame = main.AddTimeFrame(group.Key);
                // For example, Time_Frame 2 gives the caption "Time Frame 2".
                timeFrame.Caption = "Time Frame " + group.Key;
                foreach (WorkCenterRow row in group)
                {
                    WorkCenter workCenter = timeFrame.AddWorkCenter(row.GUID, row.Work_Center_Name);
                    // A user is set only when the order was sent to someone; the name comes from
                    // the joined User_Main columns through UserRow.DisplayName.
                    if (row.SentToUserGUID.HasValue)
                        workCenter.UserAssigned = new WorkCenterUser { GUID = row.SentToUserGUID.Value, Name = new UserRow { Last_Name = row.Last_Name, First_Name = row.First_Name, User_Name = row.User_Name }.DisplayName };
                    // The default message and the current message both start as the stored
                    // AttnMsg.
                    workCenter.DefaultUserMessage = row.AttnMsg;
                    workCenter.UserMessage = row.AttnMsg;
                    // Active exactly when Current_Status equals StatusOpen (0); any other stored
                    // value loads as inactive.
                    workCenter.SetActive(row.Current_Status == StatusOpen);
                    // Permission is checked on the WorkCenter GUID, not on the per-order
                    // association row GUID.
                    bool allowed = p_helper.IsWorkCenterAllowed(row.WorkCenterGUID);
                    // Fields are matched by the association row GUID, in FieldPosition order.
                    foreach (FieldRow fieldRow in fields.Where(f => f.OrderWorkCenterGUID == row.GUID))
                    {
                        OrderField field = ToOrderField(fieldRow, allowed);
                        field.WorkCenter = workCenter;
                        workCenter.FieldList.Add(field);
                    }
                }
            }
            p_helper.WorkFlow = main;
        }

        /// <summary>
        /// Loads the work flow named under "WorkFlowGUID" as a new order of it would start: its time frames,
        /// their work centers (the first one active) and each work center's custom fields and components,
        /// all empty. The order named under "GUID", if any, is only recorded.
        /// </summary>
        public static void LoadNewWorkFlow(WorkFlowModelHelper p_helper)
        {
            var main = new WorkFlowMain { OrderGUID = p_helper.OrderGUID };
            using (var loader = new WorkFlowDataLoader())
            {
                WorkFlowDataModel model = loader.TryLoadData(p_helper.WorkFlowGUID);
                // Throws before anything is built when the work flow definition is not found.
                if (model.DTO == null)
                    throw new UniqueException("The work flow of the order was not found.");

                // All work center names are read once; a work center missing from this table gets
                // a null name, because TryGetValue leaves the default.
                Dictionary<Guid, string> names = DatabaseCalls.GenericFetch<WorkCenterNameRow>(
                    Sql.Builder.Append("SELECT GUID, Work_Center_Name FROM WorkCenter"), false)
                    .ToDictionary(r => r.GUID, r => r.Work_Center_Name);

                foreach (TimeFrameDataModel timeFrameModel in model.TimeFrames)
                {
                    TimeFrame timeFrame = main.AddTimeFrame(timeFrameModel.DTO.TimeFrame);
                    timeFrame.Caption = "Time Frame " + timeFrameModel.DTO.TimeFrame;
                    // Work centers appear in PositionInTimeFrame order within each time frame.
                    foreach (WorkCenterAssocDataModel assoc in timeFrameModel.WorkCenters.OrderBy(w => w.DTO.PositionInTimeFrame))
                    {
                        string name;
                        names.TryGetValue(assoc.DTO.WorkCenterGUID, out name);
                        WorkCenter workCenter = timeFrame.AddWorkCenter(assoc.DTO.GUID, name);
                        bool allowed = p_helper.IsWorkCenterAllowed(assoc.DTO.WorkCenterGUID);
                        // Each attached component becomes a field captioned with its type name
                        // that allows adding new entries; components come before the custom fields
                        // in the list.
                        foreach (ComponentDataModel component in assoc.Components)
                        {
                            workCenter.FieldList.Add(new OrderField
                            {
                                WorkCenter = workCenter,
                                GUID = component.Assoc.GUID,
                                Caption = ComponentTypeName(component.Assoc.DataComponent),
                                IsRequired = component.Assoc.Required,
                                IsEditable = allowed,
                                IsEnabled = allowed,
                                CanAddNew = true
                            });
                        }
                        foreach (FieldDataModel fieldModel in assoc.Fields)
                        {
                            // A custom field of dropdown type becomes an OrderDropdownField; every
                            // other type becomes a plain OrderField.
                            OrderField field = fieldModel.Definition.FieldType == (byte)DTO.Table.WorkFlowCustomField.Type.Dropdown ? new OrderDropdownField() : new OrderField();
                            field.WorkCenter = workCenter;
                            field.GUID = fieldModel.Assoc.GUID;
                            field.Caption = fieldModel.Definition.FieldName;
                            field.IsRequired = fieldModel.Assoc.Required;
                            field.IsEditable = allowed;
                            field.IsEnabled = allowed;
                            workCenter.FieldList.Add(field);
                        }
                    }
                }
            }
            // Only the first work center across all time frames is activated; with no work
            // centers, nothing is.
            WorkCenter first = main.GetWorkCenterList().FirstOrDefault();
            if (first != null)
                first.Activate();
            p_helper.WorkFlow = main;
        }

        /// <summary>
        /// Saves the work flow under "WorkFlowMain" to its order: per work center the user it is sent to,
        /// its message and whether the order waits on it (and the order's current time frame with it); per
        /// field of a work center the user may use its value, and the field's position when it was just
        /// assigned to the work center. All in one transaction.
        /// </summary>
        public static void SaveWorkFlow(WorkFlowModelHelper p_helper)
        {
            WorkFlowMain main = p_helper.WorkFlow;
            if (main == null)
                throw new UniqueException("No work flow was given to save.");
            // Falls back to the helper's order GUID when the work flow carries an empty one.
            Guid orderGuid = main.OrderGUID != Guid.Empty ? main.OrderGUID : p_helper.OrderGUID;

            // Maps each of the order's association rows to its WorkCenter GUID. The map lets the
            // loop skip work centers that do not belong to this order and check permission by work
            // center.
            Dictionary<Guid, Guid> workCenterOf = DatabaseCalls.GenericFetch<WorkCenterRow>(Sql.Builder.Append(
                "SELECT GUID, WorkCenterGUID FROM WorkOrderWorkCenterAssoc WHERE OrderGUID = @0", orderGuid), false)
                .ToDictionary(r => r.GUID, r => r.WorkCenterGUID);
            // Fields that already have a position; only fields missing from this set get a
            // position row inserted.
            HashSet<Guid> placed = new HashSet<Guid>(DatabaseCalls.GenericFetch<Guid>(Sql.Builder.Append(
                "SELECT OrderFieldGUID FROM WorkOrderFieldPosition WHERE OrderGUID = @0", orderGuid), false));

            var statements = new List<Sql>();
            foreach (TimeFrame timeFrame in main.TimeFrameList)
            {
                foreach (WorkCenter workCenter in timeFrame.WorkCenterList)
                {
                    Guid workCenterGuid;
                    if (!workCenterOf.TryGetValue(workCenter.GUID, out workCenterGuid))
                        continue;
                    // For example, an active work center sent to user U with message "x" gets
                    // SentToUserGUID U, AttnMsg "x" and Current_Status 0; an inactive one gets 6;
                    // with no user, SentToUserGUID is set to NULL.
                    statements.Add(Sql.Builder.Append(
                        "UPDATE WorkOrderWorkCenterAssoc SET SentToUserGUID = @0, AttnMsg = @1, Current_Status = @2 WHERE GUID = @3",
                        workCenter.UserAssigned == null ? (Guid?)null : workCenter.UserAssigned.GUID, workCenter.UserMessage,
                        workCenter.IsActive() ? StatusOpen : StatusReadOnly, workCenter.GUID));
                    // One time-frame update is queued per active work center that has a time-frame
                    // number, in list order.
                    if (workCenter.IsActive() && timeFrame.Number.HasValue)
                        statements.Add(Sql.Builder.Append("UPDATE Work_Order_Main SET Current_Time_Frame = @0 WHERE GUID = @1", timeFrame.Number.Value, orderGuid));
                    // Status and user are saved for every matched work center, but field values
                    // only for the ones the user may use.
                    if (!p_helper.IsWorkCenterAllowed(workCenterGuid))
                        continue;
                    // Positions count from 1 within each work center, so the third field in the
                    // list gets 3.
                    short position = 0;
                    foreach (OrderField field in workCenter.FieldList)
                    {
                        position++;
                        // Both null and DBNull are saved as NULL; other values are stored through
                        // Convert.ToString.
                        object value = field.Value is DBNull ? null : field.Value;
                        // OrderGUID in the WHERE clause means a field GUID from another order
                        // updates nothing.
                        statements.Add(Sql.Builder.Append("UPDATE WorkOrderField SET Value = @0 WHERE GUID = @1 AND OrderGUID = @2",
                            value == null ? null : Convert.ToString(value), field.GUID, orderGuid));
                        // Only fields not yet placed, such as ones taken from the unassigned list,
                        // get a position row, which takes their index in this work center's list.
                        if (!placed.Contains(field.GUID))
                            statements.Add(Sql.Builder.Append(
                                "INSERT INTO WorkOrderFieldPosition (GUID, OrderGUID, OrderWorkCenterGUID, OrderFieldGUID, FieldPosition) VALUES (@0, @1, @2, @3, @4)",
                                Guid.NewGuid(), orderGuid, workCenter.GUID, field.GUID, position));
                    }
                }
            }
            // RecordUpdated is true only when there were statements to run and the execution
            // reports more than zero rows.
            p_helper.ModelState.HashTable["RecordUpdated"] = statements.Count > 0 && DatabaseCalls.ExecuteQueries(statements) > 0;
        }

        /// <summary>
        /// The order named under "GUID"'s components: a group per component type that its work flow attaches
        /// to a work center, holding the order's related records of that type (the columns of
        /// WorkOrderCompLastActionView). No group when the work flow attaches none.
        /// </summary>
        public static void LoadComponents(ComponentModelHelper p_helper)
        {
            Guid orderGuid = GuidHelper.ObjectToGuid(p_helper.ModelState.HashTable["GUID"]);
            // The distinct component types attached to any work center of the order's work flow;
            // an order with no work flow matches none.
            List<byte> types = DatabaseCalls.GenericFetch<byte>(Sql.Builder.Append(
                @"SELECT DISTINCT ca.Data_Component
                  FROM Work_Order_Main o
                  JOIN WorkFlowWorkCenterAssociation wa ON wa.WorkFlowGUID = o.WorkFlowGUID
                  JOIN WorkFlowComponentAssociation ca ON ca.WorkFlowWorkCenterAssocGUID = wa.GUID
                  WHERE o.GUID = @0", orderGuid), false);

            var main = new ComponentMain();
            // With no types, the helper receives an empty ComponentMain and the view is never
            // queried.
            if (types.Count > 0)
            {
                IDAOManager daoManager = DAOFactory.CreateGeneralDAOManager(null);
                ICommandBuilder cmd = daoManager.CreateCommandBuilder();
                // All of the order's component records are read in one query and split by type in
                // memory.
                cmd.AddRawSQLText("SELECT * FROM WorkOrderCompLastActionView");
                cmd.AddWhereClause();
                cmd.AddSQLExpression("OrderGUID", "=", orderGuid, DbType.Guid);
                DataTable records;
                using (var dbCmd = cmd.BuildDbCommand())
                {
                    records = daoManager.FillManager.FillDataTable(dbCmd, "WorkOrderCompLastActionView");
                }
                // Groups are added in ascending type order.
                foreach (byte type in types.OrderBy(t => t))
                {
                    string name = ComponentTypeName(type);
                    // Clone copies only the schema, and ImportRow then copies the matching rows.
                    // Rows whose ComponentType is DBNull join no group. For example, type 1 gives
                    // a group named "Circuit".
                    DataTable data = records.Clone();
                    data.TableName = name;
                    foreach (DataRow row in records.Rows)
                    {
                        if (!(row["ComponentType"] is DBNull) && Convert.ToByte(row["ComponentType"]) == type)
                            data.ImportRow(row);
                    }
                    main.Groups.Add(new ComponentGroup { Name = name, ComponentType = name, Data = data });
                }
            }
            p_helper.Component = main;
        }

        /// <summary>
        /// Turns a Data_Component byte into a tab name by indexing ComponentTypeNames.
        /// </summary>
        private static string ComponentTypeName(byte type)
        {
            // For example, 9 gives "Cisco Set"; 20 or more is past the array's end and yields the
            // digits, such as "25".
            return type < ComponentTypeNames.Length ? ComponentTypeNames[type] : type.ToString();
        }

        /// <summary>
        /// Shared by the field queries; LoadWorkFlow appends OrderWorkCenterGUID, while the
        /// unassigned-fields query does not, which leaves that property as Guid.Empty.
        /// </summary>
        private const string FieldSelect =
            "SELECT f.GUID, f.Standard_Field_Name, f.Value, f.Required, f.IsComponent, cf.Field_Type";

        /// <summary>
        /// Null Required or IsComponent become false; CanAddNew follows IsComponent, and the
        /// allowed flag sets both IsEditable and IsEnabled.
        /// </summary>
        private static OrderField ToOrderField(FieldRow row, bool allowed)
        {
            OrderField field = row.Field_Type == (byte)DTO.Table.WorkFlowCustomField.Type.Dropdown ? new OrderDropdownField() : new OrderField();
            field.GUID = row.GUID;
            field.Caption = row.Standard_Field_Name;
            field.Value = row.Value;
            field.IsRequired = row.Required.GetValueOrDefault();
            field.IsEditable = allowed;
            field.IsEnabled = allowed;
            field.CanAddNew = row.IsComponent.GetValueOrDefault();
            return field;
        }

        public class UserRow
        {
            public Guid GUID { get; set; }
            public string Last_Name { get; set; }
            public string First_Name { get; set; }
            public string User_Name { get; set; }

            public string DisplayName
            {
                get
                {
                    // Joins last and first names and trims commas and spaces. Last_Name "A" with a
                    // null First_Name gives "A"; with both null, the empty result falls back to
                    // User_Name.
                    string name = ((Last_Name ?? "") + ", " + (First_Name ?? "")).Trim(' ', ',');
                    return name.Length > 0 ? name : User_Name;
                }
            }
        }

        /// <summary>
        /// Filled in full by LoadWorkFlow; SaveWorkFlow selects only GUID and WorkCenterGUID, so
        /// the other properties keep their defaults there.
        /// </summary>
        public class WorkCenterRow
        {
            public Guid GUID { get; set; }
            public Guid WorkCenterGUID { get; set; }
            public byte Time_Frame { get; set; }
            public byte Current_Status { get; set; }
            public Guid? SentToUserGUID { get; set; }
            public string AttnMsg { get; set; }
            public string Work_Center_Name { get; set; }
            public string Last_Name { get; set; }
            public string First_Name { get; set; }
            public string User_Name { get; set; }
        }

        public class WorkCenterNameRow
        {
            public Guid GUID { get; set; }
            public string Work_Center_Name { get; set; }
        }

        public class FieldRow
        {
            public Guid GUID { get; set; }
            public string Standard_Field_Name { get; set; }
            public string Value { get; set; }
            public bool? Required { get; set; }
            public bool? IsComponent { get; set; }
            /// <summary>
            /// Nullable because the custom-field LEFT JOIN can find no match.
            /// </summary>
            public byte? Field_Type { get; set; }
            public Guid OrderWorkCenterGUID { get; set; }
        }

        /// <summary>
        /// One choice of a dropdown field, as returned for a FieldCodes request.
        /// </summary>
        public class CodeRow
        {
            public string DataValue { get; set; }
            public string DataDescription { get; set; }
        }
    }
}
