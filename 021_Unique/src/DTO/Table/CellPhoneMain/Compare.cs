/*
 * Decides whether two CellPhoneMain records hold the same values. It compares each property
 * declared on DTOBasic in turn and returns false at the first difference.
 */
using System;


using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CellPhoneMain
{
    public class Compare
    {
		/// <summary>
		/// Both arguments must be non-null, because reading a property through a null reference
		/// throws. Passing the same instance twice returns true. A property added to DTOBasic needs
		/// a matching line here, or differences in it go unnoticed.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            // The key is compared first, so records for different rows fail at once.
            if (first.GUID != second.GUID) return false;
            // String comparisons use the == operator, which is ordinal and case-sensitive, so
            // "abc" and "ABC" differ and null differs from an empty string.
            if (first.TelephoneNumber != second.TelephoneNumber) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.CellPhoneTypeGUID != second.CellPhoneTypeGUID) return false;
            if (first.SimNumber != second.SimNumber) return false;
            if (first.PINNumber != second.PINNumber) return false;
            // Nullable comparisons treat two nulls as equal and null against any value as
            // different.
            if (first.Vendor != second.Vendor) return false;
            if (first.ServiceProvider != second.ServiceProvider) return false;
            if (first.PublishingOption != second.PublishingOption) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.EndUser != second.EndUser) return false;
            if (first.JobTitle != second.JobTitle) return false;
            if (first.OrderNumber != second.OrderNumber) return false;
            if (first.PurchaseOrderNumber != second.PurchaseOrderNumber) return false;
            // DateTime equality compares ticks only, so values one tick apart differ, while values
            // differing only in Kind compare equal.
            if (first.CellPhoneInstallDate != second.CellPhoneInstallDate) return false;
            if (first.PurchaseTrackingNumber != second.PurchaseTrackingNumber) return false;
            if (first.Tariff != second.Tariff) return false;
            if (first.CellMisc1 != second.CellMisc1) return false;
            if (first.CellMisc2 != second.CellMisc2) return false;
            if (first.CellMisc3 != second.CellMisc3) return false;
            if (first.CellMisc4 != second.CellMisc4) return false;
            if (first.CellMisc5 != second.CellMisc5) return false;
            if (first.CellMisc6 != second.CellMisc6) return false;
            if (first.CellMisc7 != second.CellMisc7) return false;
            if (first.CellMisc8 != second.CellMisc8) return false;
            if (first.CellMisc9 != second.CellMisc9) return false;
            if (first.CellMisc10 != second.CellMisc10) return false;
            if (first.CellMisc11 != second.CellMisc11) return false;
            if (first.CellMisc12 != second.CellMisc12) return false;
            if (first.CellMisc13 != second.CellMisc13) return false;
            if (first.CellMisc14 != second.CellMisc14) return false;
            if (first.CellMisc15 != second.CellMisc15) return false;
            if (first.CellDate1 != second.CellDate1) return false;
            if (first.CellDate2 != second.CellDate2) return false;
            if (first.CellDate3 != second.CellDate3) return false;
            if (first.CellDate4 != second.CellDate4) return false;
            if (first.CellDate5 != second.CellDate5) return false;
			return true;
		}
    }
}
