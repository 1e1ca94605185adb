using System;

namespace Unique.DTO.Table.DirectoryNumberAssigned
{

	/// <summary>
	/// Enumeration variable
	/// This is used by the query builder to obtain the available database fields
	/// INCLUDES: Fields from other tables so at the DL is easier to write the reports.
	/// </summary>
	[Serializable]
	public enum AdditionalFields : int
	{
		// ********** Directory Line List Summary database fields **********
		NumberPlanGUID,
		/// <summary>
		/// Positions are implicit: NumberPlanGUID is 0, Directory_Number 1, Site 4. Inserting a
		/// member renumbers the ones after it.
		/// </summary>
		Directory_Number, // Inherited from NumberPlanListing
		SetGUID,
		SwitchGUID,
		Site,
		Derived_Admin_Status,
		DVT_Reservation_Date
	}
}
