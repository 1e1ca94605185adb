
/*
 * Decides whether two WorkOrderExternalSystemSyncFieldDefault records hold the same values by
 * comparing them property by property.
 */
namespace Unique.DTO.Table.WorkOrderExternalSystemSyncFieldDefault
{

    /// <summary>
    /// 比較器
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// 是否相同
        /// </summary>
        /// <param name="first">比較對象1</param>
        /// <param name="second">比較對象2</param>
        /// <returns></returns>
        public static bool IsMatch(DTOBasic first ,DTOBasic second)
        {
            // Makes 51 checks in a fixed order. The first 21 cover GUID,
            // WorkOrderExternalSystemSyncMainGUID, SiteGUID, WorkFlowGUID, Description,
            // CreatedByUserGUID, OpenDate, CloseDate, CurrentStatus, BuildingGUID, SwitchGUID,
            // OrganizationGUID, SubscriberGUID, AccountGUID, AlternateOrderNumber, ContactName,
            // ContactPhone, IsTroubleTicket, TCOGuid, DueDate and WorkOrderCategoryGUID, and then
            // OrderTroubleMisc1 through OrderTroubleMisc30 follow in sequence. Each check uses the
            // != operator of that property's own type. The method returns false at the first
            // difference. For example, two records equal everywhere except OrderTroubleMisc30 pass
            // the first 50 checks and fail the 51st. A property not named here is never compared,
            // so adding a column to the record means adding a check here as well.
            if (first.GUID != second.GUID) return false; if (first.WorkOrderExternalSystemSyncMainGUID != second.WorkOrderExternalSystemSyncMainGUID) return false; if (first.SiteGUID != second.SiteGUID) return false; if (first.WorkFlowGUID != second.WorkFlowGUID) return false; if (first.Description != second.Description) return false; if (first.CreatedByUserGUID != second.CreatedByUserGUID) return false; if (first.OpenDate != second.OpenDate) return false; if (first.CloseDate != second.CloseDate) return false; if (first.CurrentStatus != second.CurrentStatus) return false; if (first.BuildingGUID != second.BuildingGUID) return false; if (first.SwitchGUID != second.SwitchGUID) return false; if (first.OrganizationGUID != second.OrganizationGUID) return false; if (first.SubscriberGUID != second.SubscriberGUID) return false; if (first.AccountGUID != second.AccountGUID) return false; if (first.AlternateOrderNumber != second.AlternateOrderNumber) return false; if (first.ContactName != second.ContactName) return false; if (first.ContactPhone != second.ContactPhone) return false; if (first.IsTroubleTicket != second.IsTroubleTicket) return false; if (first.TCOGuid != second.TCOGuid) return false; if (first.DueDate != second.DueDate) return false; if (first.WorkOrderCategoryGUID != second.WorkOrderCategoryGUID) return false; if (first.OrderTroubleMisc1 != second.OrderTroubleMisc1) return false; if (first.OrderTroubleMisc2 != second.OrderTroubleMisc2) return false; if (first.OrderTroubleMisc3 != second.OrderTroubleMisc3) return false; if (first.OrderTroubleMisc4 != second.OrderTroubleMisc4) return false; if (first.OrderTroubleMisc5 != second.OrderTroubleMisc5) return false; if (first.OrderTroubleMisc6 != second.OrderTroubleMisc6) return false; if (first.OrderTroubleMisc7 != second.OrderTroubleMisc7) return false; if (first.OrderTroubleMisc8 != second.OrderTroubleMisc8) return false; if (first.OrderTroubleMisc9 != second.OrderTroubleMisc9) return false; if (first.OrderTroubleMisc10 != second.OrderTroubleMisc10) return false; if (first.OrderTroubleMisc11 != second.OrderTroubleMisc11) return false; if (first.OrderTroubleMisc12 != second.OrderTroubleMisc12) return false; if (first.OrderTroubleMisc13 != second.OrderTroubleMisc13) return false; if (first.OrderTroubleMisc14 != second.OrderTroubleMisc14) return false; if (first.OrderTroubleMisc15 != second.OrderTroubleMisc15) return false; if (first.OrderTroubleMisc16 != second.OrderTroubleMisc16) return false; if (first.OrderTroubleMisc17 != second.OrderTroubleMisc17) return false; if (first.OrderTroubleMisc18 != second.OrderTroubleMisc18) return false; if (first.OrderTroubleMisc19 != second.OrderTroubleMisc19) return false; if (first.OrderTroubleMisc20 != second.OrderTroubleMisc20) return false; if (first.OrderTroubleMisc21 != second.OrderTroubleMisc21) return false; if (first.OrderTroubleMisc22 != second.OrderTroubleMisc22) return false; if (first.OrderTroubleMisc23 != second.OrderTroubleMisc23) return false; if (first.OrderTroubleMisc24 != second.OrderTroubleMisc24) return false; if (first.OrderTroubleMisc25 != second.OrderTroubleMisc25) return false; if (first.OrderTroubleMisc26 != second.OrderTroubleMisc26) return false; if (first.OrderTroubleMisc27 != second.OrderTroubleMisc27) return false; if (first.OrderTroubleMisc28 != second.OrderTroubleMisc28) return false; if (first.OrderTroubleMisc29 != second.OrderTroubleMisc29) return false; if (first.OrderTroubleMisc30 != second.OrderTroubleMisc30) return false; return true;
        }            
        
    }
}
