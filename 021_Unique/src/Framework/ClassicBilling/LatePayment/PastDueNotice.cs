using System;
using System.Linq;
using Unique.Framework.ClassicBilling.LatePayment.Model;
using LastActionDTO = Unique.DTO.View.AccountLastOverdueActionDetail.DTOBasic;
using LateAction = Unique.DTO.Table.LatePaymentActions.Action;
using NoticeBodyDTO = Unique.DTO.Table.LatePaymentNoticeBody.DTOBasic;
using NoticeMainDTO = Unique.DTO.Table.LatePaymentNoticeMain.DTOBasic;

namespace Unique.Framework.ClassicBilling.LatePayment.Model
{
    /// <summary>
    /// The past-due notice a bill carries for its account: the subject and body text of the notice
    /// template of the account's last late-payment action.
    /// </summary>
    public class PastDueNoticeInfo
    {
        public bool HasPastDueNotice { get; set; }
        public string Subject { get; set; }
        /// <summary>The notice template's document body, as LatePaymentNoticeBody holds it.</summary>
        public string NoticeBodyRTFText { get; set; }
    }
}

namespace Unique.Framework.ClassicBilling.LatePayment.Data
{
    public static class StandardActions
    {
        /// <summary>
        /// The notice of the account's last late-payment action (AccountLastOverdueActionDetail, keyed
        /// by the billing account): none when the account has no action, when that action set the
        /// account current again, or when it names no notice template or the template has no body.
        /// The subject is the template's e-mail subject.
        /// </summary>
        public static PastDueNoticeInfo GetPastDueNoticeInfo(Guid billingAccountGuid)
        {
            PastDueNoticeInfo info = new PastDueNoticeInfo();
            LastActionDTO lastAction = Unique.DTO.View.AccountLastOverdueActionDetail.Query.TrySingle(billingAccountGuid);
            if (lastAction == null || lastAction.Action == (byte)LateAction.Set_As_Current || !lastAction.NoticeTemplateGUID.HasValue)
                return info;

            Guid templateGuid = lastAction.NoticeTemplateGUID.Value;
            NoticeBodyDTO body = Unique.DTO.Table.LatePaymentNoticeBody.Query.List(templateGuid, Unique.DTO.Table.LatePaymentNoticeBody.SchemaDef.FdNoticeTemplateGUID)
                .FirstOrDefault(b => !string.IsNullOrEmpty(b.DocumentBodyHTML));
            if (body == null)
                return info;

            NoticeMainDTO template = Unique.DTO.Table.LatePaymentNoticeMain.Query.TrySingle(templateGuid);
            info.HasPastDueNotice = true;
            info.Subject = template == null ? null : template.EmailSubject;
            info.NoticeBodyRTFText = body.DocumentBodyHTML;
            return info;
        }
    }
}
