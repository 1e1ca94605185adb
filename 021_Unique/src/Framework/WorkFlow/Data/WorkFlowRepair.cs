using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Orders.Data;
using Unique.Framework.WorkFlow.Model;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Framework.WorkFlow.Data
{
    /// <summary>
    /// Brings an open order (or trouble) up to date with its work flow as the work flow stands now, as
    /// the order build (018 WorkOrderMain DoWorkFlow) would make it: each work center of the work flow
    /// that the order lacks in its time frame is added (read-only: the order does not wait on it), and
    /// each custom field and component of a work center that the order lacks is added to the order and
    /// placed at its work center. What the order has already is left as it is.
    /// </summary>
    public class WorkFlowRepair : IDisposable
    {
        private const byte StatusReadOnly = 6;

        private WorkFlowDataLoader m_loader = new WorkFlowDataLoader();
        private LookupOrderWorkCenterCommand m_lookupWorkCenter = new LookupOrderWorkCenterCommand();

        /// <summary>Repairs one order; true when anything was added.</summary>
        public bool repairWorkFlow(Guid orderGuid)
        {
            Guid? workFlowGuid = DatabaseCalls.GenericFetchFirst<Guid?>(Sql.Builder.Append(
                "SELECT WorkFlowGUID FROM Work_Order_Main WHERE GUID = @0", orderGuid), false);
            if (!workFlowGuid.HasValue)
                return false;
            WorkFlowDataModel workFlow = m_loader.TryLoadData(workFlowGuid.Value);
            if (workFlow.DTO == null)
                return false;

            var fields = DatabaseCalls.GenericFetch<OrderFieldRow>(Sql.Builder.Append(
                "SELECT GUID, FieldGroup, Standard_Field_Name FROM WorkOrderField WHERE OrderGUID = @0", orderGuid), false);
            var placed = new HashSet<Tuple<Guid, Guid>>(DatabaseCalls.GenericFetch<PositionRow>(Sql.Builder.Append(
                "SELECT OrderWorkCenterGUID, OrderFieldGUID FROM WorkOrderFieldPosition WHERE OrderGUID = @0", orderGuid), false)
                .Select(p => Tuple.Create(p.OrderWorkCenterGUID, p.OrderFieldGUID)));

            var statements = new List<Sql>();
            foreach (TimeFrameDataModel timeFrame in workFlow.TimeFrames)
            {
                foreach (WorkCenterAssocDataModel assoc in timeFrame.WorkCenters)
                {
                    var match = new DTO.Table.WorkOrderWorkCenterAssoc.DTOBasic { OrderGUID = orderGuid, WorkCenterGUID = assoc.DTO.WorkCenterGUID, TimeFrame = assoc.DTO.TimeFrame };
                    DTO.Table.WorkOrderWorkCenterAssoc.DTOBasic orderWorkCenter = m_lookupWorkCenter.TryLoadByMatchingDTO(match);
                    Guid orderWorkCenterGuid;
                    if (orderWorkCenter == null)
                    {
                        orderWorkCenterGuid = Guid.NewGuid();
                        bool required = !assoc.DTO.OptionalStop.GetValueOrDefault();
                        statements.Add(Sql.Builder.Append(
                            @"INSERT INTO WorkOrderWorkCenterAssoc (GUID, OrderGUID, Time_Frame, WorkCenterGUID, Current_Status, PositionInTimeFrame, Optional_Stop, IsRequiredInWorkFlow, AutomatedUpdate)
                              VALUES (@0, @1, @2, @3, @4, @5, @6, @7, @8)",
                            orderWorkCenterGuid, orderGuid, assoc.DTO.TimeFrame, assoc.DTO.WorkCenterGUID, StatusReadOnly,
                            assoc.DTO.PositionInTimeFrame, assoc.DTO.OptionalStop.GetValueOrDefault(), required, !required));
                    }
                    else
                    {
                        orderWorkCenterGuid = orderWorkCenter.GUID;
                    }

                    foreach (ComponentDataModel component in assoc.Components)
                        AddField(statements, fields, placed, orderGuid, orderWorkCenterGuid, "Component", ComponentName(component.Assoc.DataComponent), component.Assoc.Required, true, component.Assoc.Position);
                    foreach (FieldDataModel field in assoc.Fields)
                        AddField(statements, fields, placed, orderGuid, orderWorkCenterGuid, "Custom Fields", field.Definition.FieldName, field.Assoc.Required, false, field.Assoc.Position);
                }
            }
            return statements.Count > 0 && DatabaseCalls.ExecuteQueries(statements) > 0;
        }

        /// <summary>Repairs every open order and trouble that has a work flow; true when any was changed.</summary>
        public bool getOpenWOTT()
        {
            List<Guid> orders = DatabaseCalls.GenericFetch<Guid>(Sql.Builder.Append(
                "SELECT GUID FROM Work_Order_Main WHERE WorkFlowGUID IS NOT NULL AND Current_Status NOT IN (@0, @1, @2)",
                (byte)DTO.Table.WorkOrderMain.CurrentStatus.Closed, (byte)DTO.Table.WorkOrderMain.CurrentStatus.Cancelled,
                (byte)DTO.Table.WorkOrderMain.CurrentStatus.Complete), false);
            bool any = false;
            foreach (Guid orderGuid in orders)
                any |= repairWorkFlow(orderGuid);
            return any;
        }

        /// <summary>
        /// Adds the order field (group, name) unless the order has it, and places it at the work center
        /// unless it is placed there already.
        /// </summary>
        private static void AddField(List<Sql> statements, List<OrderFieldRow> fields, HashSet<Tuple<Guid, Guid>> placed,
            Guid orderGuid, Guid orderWorkCenterGuid, string group, string name, bool required, bool hasResolution, int position)
        {
            OrderFieldRow field = fields.FirstOrDefault(f => f.FieldGroup == group && f.Standard_Field_Name == name);
            if (field == null)
            {
                field = new OrderFieldRow { GUID = Guid.NewGuid(), FieldGroup = group, Standard_Field_Name = name };
                fields.Add(field);
                statements.Add(Sql.Builder.Append(
                    @"INSERT INTO WorkOrderField (GUID, OrderGUID, Table_Name, Standard_Field_Name, IsOptional, IsComponent, FieldGroup, Required, HasResolutionInfo)
                      VALUES (@0, @1, @2, @3, @4, @5, @6, @7, @8)",
                    field.GUID, orderGuid, group, name, !required, hasResolution, group, required, hasResolution));
            }
            if (placed.Add(Tuple.Create(orderWorkCenterGuid, field.GUID)))
                statements.Add(Sql.Builder.Append(
                    "INSERT INTO WorkOrderFieldPosition (GUID, OrderGUID, OrderWorkCenterGUID, OrderFieldGUID, FieldPosition) VALUES (@0, @1, @2, @3, @4)",
                    Guid.NewGuid(), orderGuid, orderWorkCenterGuid, field.GUID, (short)position));
        }

        /// <summary>The component type's name (016 woDataComponents.componentType), as the order build names component fields.</summary>
        private static string ComponentName(byte dataComponent)
        {
            string[] names = { "Set_Device", "Circuit", "Subscriber", "Account", "Cell_Phone", "Auth_Code", "General", "Land_Radio",
                "AS5300Set", "CiscoSet", "Hardware", "Standard_Set_Device", "Bulk_Import_Project", "HGs", "SBCServers", "VMBox",
                "ESTACareSquadOrderAssoc", "SetRelocateAssoc", "SetReactivateAssoc", "NotApplicable" };
            return dataComponent < names.Length ? names[dataComponent] : dataComponent.ToString();
        }

        public class OrderFieldRow
        {
            public Guid GUID { get; set; }
            public string FieldGroup { get; set; }
            public string Standard_Field_Name { get; set; }
        }

        public class PositionRow
        {
            public Guid OrderWorkCenterGUID { get; set; }
            public Guid OrderFieldGUID { get; set; }
        }

        public void Dispose()
        {
            ObjectHelper.DisposeExistingObject(m_lookupWorkCenter);
            m_lookupWorkCenter = null;
            ObjectHelper.DisposeExistingObject(m_loader);
            m_loader = null;
        }
    }
}
