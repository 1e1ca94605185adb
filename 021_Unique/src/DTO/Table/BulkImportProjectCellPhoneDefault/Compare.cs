/*
 * Decides whether two BulkImportProjectCellPhoneDefault rows hold the same data by checking every
 * mapped property of DTOBasic, the GUID key included, one after another. The first property that
 * differs ends the check with false, and the properties after it are not read. True comes back
 * only once all of them match.
 */
namespace Unique.DTO.Table.BulkImportProjectCellPhoneDefault
{
	public class Compare
	{
	    /// <summary>
	    /// Both arguments must be non-null, because the first property read on a null reference
	    /// throws NullReferenceException instead of returning false.
	    /// </summary>
	    public static bool IsMatch(DTOBasic first, DTOBasic second)
	    {
	        if(first.GUID != second.GUID)
	            return(false);

	        if(first.BulkImportProjectGUID != second.BulkImportProjectGUID)
	            return(false);

	        // Nullable Guid properties count as equal when both are null, and as different when
	        // only one is null.
	        if(first.SiteGUID != second.SiteGUID)
	            return(false);

	        if(first.CellPhoneTypeGUID != second.CellPhoneTypeGUID)
	            return(false);

	        // Strings compare by value and by case, and null differs from an empty string, so
	        // SimNumber null against "" gives false.
	        if(first.SimNumber != second.SimNumber)
	            return(false);

	        if(first.PINNumber != second.PINNumber)
	            return(false);

	        if(first.Vendor != second.Vendor)
	            return(false);

	        if(first.ServiceProvider != second.ServiceProvider)
	            return(false);

	        // Both nullable bytes widen to int? before the comparison. Two nulls count as equal,
	        // while null against 0 counts as different.
	        if((int?)first.PublishingOption != (int?)second.PublishingOption)
	            return(false);

	        if(first.OrganizationGUID != second.OrganizationGUID)
	            return(false);

	        if(first.SubscriberGUID != second.SubscriberGUID)
	            return(false);

	        if(first.EndUser != second.EndUser)
	            return(false);

	        if(first.JobTitle != second.JobTitle)
	            return(false);

	        if(first.OrderNumber != second.OrderNumber)
	            return(false);

	        if(first.PurchaseOrderNumber != second.PurchaseOrderNumber)
	            return(false);

	        // DateTime? values are equal when both are null, or when both are set with the same
	        // Ticks. The Kind of each value is not compared.
	        if(first.CellPhoneInstallDate != second.CellPhoneInstallDate)
	            return(false);

	        if(first.PurchaseTrackingNumber != second.PurchaseTrackingNumber)
	            return(false);

	        if(first.Tariff != second.Tariff)
	            return(false);

	        if(first.CellMisc1 != second.CellMisc1)
	            return(false);

	        if(first.CellMisc2 != second.CellMisc2)
	            return(false);

	        if(first.CellMisc3 != second.CellMisc3)
	            return(false);

	        if(first.CellMisc4 != second.CellMisc4)
	            return(false);

	        if(first.CellMisc5 != second.CellMisc5)
	            return(false);

	        if(first.CellMisc6 != second.CellMisc6)
	            return(false);

	        if(first.CellMisc7 != second.CellMisc7)
	            return(false);

	        if(first.CellMisc8 != second.CellMisc8)
	            return(false);

	        if(first.CellMisc9 != second.CellMisc9)
	            return(false);

	        if(first.CellMisc10 != second.CellMisc10)
	            return(false);

	        if(first.CellMisc11 != second.CellMisc11)
	            return(false);

	        if(first.CellMisc12 != second.CellMisc12)
	            return(false);

	        if(first.CellMisc13 != second.CellMisc13)
	            return(false);

	        if(first.CellMisc14 != second.CellMisc14)
	            return(false);

	        if(first.CellMisc15 != second.CellMisc15)
	            return(false);

	        if(first.CellDate1 != second.CellDate1)
	            return(false);

	        if(first.CellDate2 != second.CellDate2)
	            return(false);

	        if(first.CellDate3 != second.CellDate3)
	            return(false);

	        if(first.CellDate4 != second.CellDate4)
	            return(false);

	        if(first.CellDate5 != second.CellDate5)
	            return(false);

			// Reached only when none of the checks above returned early.
			return (true);
		}
	}
}
