using System;
using System.Collections.Generic;
using System.Data;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;

namespace Unique.Framework.Orders.CustomBO.WorkFlow.Model
{
    /// <summary>
    /// Reads and writes the WorkFlowMain that the work-flow requests (WorkOrderMain.LIST.CustomBOLoadWorkFlow,
    /// .CustomBOLoadNewWorkFlow, .CustomBOSaveWorkFlow) carry under "WorkFlowMain"; the order is named
    /// under "GUID", a new order's work flow under "WorkFlowGUID".
    /// </summary>
    public class WorkFlowModelHelper
    {
        public const string WorkFlowKey = "WorkFlowMain";

        public WorkFlowModelHelper(ModelState p_modelState)
        {
            ModelState = p_modelState;
        }

        public ModelState ModelState { get; private set; }

        /// <summary>The work centers the current user may use; null: all of them.</summary>
        public HashSet<Guid> HsAllowedWorkCenters { get; set; }

        public Guid OrderGUID
        {
            get { return GuidHelper.ObjectToGuid(ModelState.HashTable["GUID"]); }
        }

        public Guid WorkFlowGUID
        {
            get { return GuidHelper.ObjectToGuid(ModelState.HashTable["WorkFlowGUID"]); }
        }

        public WorkFlowMain WorkFlow
        {
            get { return ModelState.HashTable[WorkFlowKey] as WorkFlowMain; }
            set { ModelState.HashTable[WorkFlowKey] = value; }
        }

        public bool IsWorkCenterAllowed(Guid workCenterGuid)
        {
            return HsAllowedWorkCenters == null || HsAllowedWorkCenters.Contains(workCenterGuid);
        }
    }

    /// <summary>
    /// What an order request says about the order: whether it is a trouble. The order row that an
    /// insert or update carries under "DataSet" tells it; otherwise the stored order named under "GUID".
    /// </summary>
    public class OrderMainLoadModel
    {
        private bool? m_isTrouble;

        public OrderMainLoadModel(ModelState p_modelState)
        {
            ModelState = p_modelState;
        }

        public ModelState ModelState { get; private set; }

        public bool IsTrouble
        {
            get
            {
                if (!m_isTrouble.HasValue)
                    m_isTrouble = ReadIsTrouble();
                return m_isTrouble.Value;
            }
            set { m_isTrouble = value; }
        }

        private bool ReadIsTrouble()
        {
            const string column = "IsTroubleTicket";
            DataSet ds = ModelState.HashTable["DataSet"] as DataSet;
            if (ds != null && ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0 && ds.Tables[0].Columns.Contains(column))
            {
                object value = ds.Tables[0].Rows[0][column];
                if (value != null && !(value is DBNull))
                    return Convert.ToBoolean(value);
            }
            Guid orderGuid = GuidHelper.ObjectToGuid(ModelState.HashTable["GUID"]);
            if (orderGuid == Guid.Empty)
                return false;
            using (var cmd = new StandardLoadSingle<DTO.Table.WorkOrderMain.DTOBasic>())
            {
                DTO.Table.WorkOrderMain.DTOBasic order = cmd.TryLoadDataByGuid(orderGuid);
                return order != null && order.IsTroubleTicket.GetValueOrDefault();
            }
        }
    }
}
