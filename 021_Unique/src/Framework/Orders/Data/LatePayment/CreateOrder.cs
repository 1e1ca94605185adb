using System;
using Unique.Framework.AutoNumber.Data;
using Unique.Framework.ClassicBilling.LatePayment.Model.Document;

namespace Unique.Framework.Orders.Data.LatePayment
{
    /// <summary>
    /// Opens the work order that a late-payment action calls for (LatePaymentActions: "If a work
    /// order needs to be generated, this is the related work flow"; its description "will be
    /// transferred to a work order if one is generated").
    /// </summary>
    public class CreateOrder : IDisposable
    {
        private CreateEntireOrder m_order = new CreateEntireOrder();

        /// <summary>
        /// Creates an open order of the action's work flow for the document's account and subscriber,
        /// at the action's site (or, for an action of all sites, the account's), with the next work
        /// order number and the action's description, and its billed assignment. An action with no
        /// work flow, or no site to be had, raises ArgumentNullException.
        /// </summary>
        public void CreateNewOrder(LatePaymentDocument docModel, DTO.Table.LatePaymentActions.DTOBasic dtoLateAction)
        {
            if (!dtoLateAction.WorkFlowGUID.HasValue || dtoLateAction.WorkFlowGUID.Value == Guid.Empty)
                throw new ArgumentNullException(DTO.Table.LatePaymentActions.SchemaDef.FdWorkFlowGUID);
            Guid siteGuid = dtoLateAction.SiteGUID.GetValueOrDefault(docModel.SiteGUID);
            if (siteGuid == Guid.Empty)
                throw new ArgumentNullException(DTO.Table.LatePaymentActions.SchemaDef.FdSiteGUID);

            string orderNumber;
            using (var generator = new Generator())
                orderNumber = generator.GenerateNumber(DTO.Table.AutoNumberSchema.Component.Work_Order);

            DateTime now = DateTime.Now;
            var order = new DTO.Table.WorkOrderMain.DTOBasic
            {
                OrderNumber = orderNumber,
                WorkFlowGUID = dtoLateAction.WorkFlowGUID,
                SiteGUID = siteGuid,
                AccountGUID = docModel.AccountGUID,
                SubscriberGUID = docModel.SubscriberGUID,
                Description = dtoLateAction.Description,
                OpenDate = now,
                SystemOpenDate = now,
                CurrentStatus = (byte)DTO.Table.WorkOrderMain.CurrentStatus.Open,
                IsTroubleTicket = false
            };
            m_order.CreateNewOrder(order);
        }

        public void Dispose()
        {
            if (m_order == null) return;
            m_order.Dispose();
            m_order = null;
        }
    }
}
