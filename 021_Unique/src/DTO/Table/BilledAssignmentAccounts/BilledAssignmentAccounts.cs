using System;
using Unique.Utilities;

namespace Unique.DTO.Table.BilledAssignmentAccounts
{
	/// <summary>
	/// All_Charges is 0, so an unset charge type covers every kind of charge rather than none.
	/// </summary>
	public enum ChargeType : byte
	{
		All_Charges = 0,
		Recurring_Charges = 1,
		One_Time_Charges = 2,
		Call_Charges = 3,
		CCA_Equip = 4,
		Both = 5,
		Abuse = 6,
		Repair = 7,
		ReimbursableVersionCharge = 8,
		MissionFundedVersionCharge = 9,
		DirectoryLineCharge = 10,
		Billing = 11,
		DataUsageCharge = 12,
		DataUsage = 13,
		BilledCharge = 14,
		// Named by the client's customer-code accounting check (each kind is validated for overlapping dates); no stored value shown anywhere: the next free values.
		Charge = 15,
		Adjustment = 16,
		SideAgreement = 17
	}

	/// <summary>
	/// BillingStartDate cannot be null but BillingEndDate can. A record always has a start, and
	/// null means no end date is set.
	/// </summary>
	public interface IBilledAssignmentAccount
	{
		/// <summary>
		/// The global unique identifier for this item
		/// </summary>
		Guid GUID { get; set; }

		/// <summary>
		/// The related billed assignment GUID
		/// </summary>
		Guid BilledAssignmentGUID { get; set; }

		/// <summary>
		/// The type of charge this item applies to.
		/// </summary>
		ChargeType ChargeType { get; set; }

		/// <summary>
		/// The GUID of the site this item belongs to.
		/// </summary>
		Guid SiteGUID { get; set; }

		/// <summary>
		/// The GUID of the subscriber this item belongs to.
		/// </summary>
		Guid SubscriberGUID { get; set; }

		/// <summary>
		/// The GUID of the organization this item belongs to.
		/// </summary>
		Guid OrganizationGUID { get; set; }

		/// <summary>
		/// The GUID of the billing account this item belongs to.
		/// </summary>
		Guid BillingAccountGUID { get; set; }

		/// <summary>
		/// The start date of the billing
		/// </summary>
		DateTime BillingStartDate { get; set; }

		/// <summary>
		/// The end date of the billing
		/// </summary>
		DateTime? BillingEndDate { get; set; }
	}
}
