using System;

namespace Unique.Framework.ClassicBilling.LatePayment.Model.Document
{
    /// <summary>
    /// The overdue account a late-payment action is taken for: the billing account, its
    /// subscriber and its site.
    /// </summary>
    public class LatePaymentDocument
    {
        public Guid AccountGUID { get; set; }

        public Guid? SubscriberGUID { get; set; }

        public Guid SiteGUID { get; set; }
    }
}
