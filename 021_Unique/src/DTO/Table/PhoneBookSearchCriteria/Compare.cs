/*
 * Decides whether two PhoneBookSearchCriteria rows hold identical values by comparing the
 * properties of DTOBasic one by one and returning false at the first difference. Strings compare
 * by value and case-sensitively. Nullable Guids treat two nulls as equal and a null as unequal to
 * any value, and the bool compares directly. Both arguments must be non-null, or the first
 * property access throws a NullReferenceException.
 */
using Unique.CoreBase.DTO;
using Unique.DTO.Table.PhoneBookSearchCriteria;
namespace Unique.DTO.Table.PhoneBookSearchCriteria {
	/// <summary>
	/// The order of checks decides only how early a mismatch returns, not the result. A property
	/// added to DTOBasic without a matching line here is ignored by the comparison.
	/// </summary>
	public class Compare {
		/// <summary>
		/// Compares two DTO objects to see if they are a match.
		/// </summary>
		/// <param name="first">First DTO object.</param>
		/// <param name="second">Second DTO object.</param>
		/// <returns><br><c>true</c> if all properties match.</b></returns>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			//check first set of non-nullable properties
			if (first.GUID != second.GUID) return false;
			// SearchAll is a string, so null and an empty string count as different values.
			if (first.SearchAll != second.SearchAll) return false;
			//check simple properties
			if (first.SiteGUID != second.SiteGUID) return false; //uses nullable guid comparison
			// Null against null is a match, but null against Guid.Empty is not, because the lifted
			// != operator tests HasValue before the values.
			if (first.PhoneBookSectionGUID != second.PhoneBookSectionGUID) return false; //uses nullable guid comparison
			// Text comparisons are ordinal: "Room 1" and "room 1" differ, as do values that differ
			// only by trailing spaces.
			if (first.PhoneBookSectionText != second.PhoneBookSectionText) return false;
			if (first.OrganizationGUID != second.OrganizationGUID) return false; //uses nullable guid comparison
			if (first.OrganizationText != second.OrganizationText) return false;
			if (first.TelephoneNumber != second.TelephoneNumber) return false;
			if (first.Personnel != second.Personnel) return false;
			if (first.JobTitle != second.JobTitle) return false;
			if (first.OfficeSymbol != second.OfficeSymbol) return false;
			if (first.BuildingGUID != second.BuildingGUID) return false; //uses nullable guid comparison
			if (first.Room != second.Room) return false;
			if (first.Keyword != second.Keyword) return false;
			// PublishListing is a non-nullable bool, so two criteria that both hold the default
			// false match here.
			if (first.PublishListing != second.PublishListing) return false;
			if (first.CivilianTelephoneNumber != second.CivilianTelephoneNumber) return false;
			if (first.ContactPhoneNumber != second.ContactPhoneNumber) return false;
			if (first.SubscriberGUID != second.SubscriberGUID) return false; //uses nullable guid comparison
			if (first.PhoneBookMiscellaneous1 != second.PhoneBookMiscellaneous1) return false;
			if (first.PhoneBookMiscellaneous2 != second.PhoneBookMiscellaneous2) return false;
			if (first.PhoneBookMiscellaneous3 != second.PhoneBookMiscellaneous3) return false;
			if (first.PhoneBookMiscellaneous4 != second.PhoneBookMiscellaneous4) return false;
			if (first.PhoneBookMiscellaneous5 != second.PhoneBookMiscellaneous5) return false;
			if (first.PhoneBookMemo != second.PhoneBookMemo) return false;
			if (first.DirectoryMisc1 != second.DirectoryMisc1) return false;
			if (first.DirectoryMisc2 != second.DirectoryMisc2) return false;
			if (first.DirectoryMisc3 != second.DirectoryMisc3) return false;
			if (first.DirectoryMisc4 != second.DirectoryMisc4) return false;
			if (first.DirectoryMisc5 != second.DirectoryMisc5) return false;
			if (first.DirectoryMisc6 != second.DirectoryMisc6) return false;
			if (first.DirectoryMisc7 != second.DirectoryMisc7) return false;
			if (first.DirectoryMisc8 != second.DirectoryMisc8) return false;
			if (first.DirectoryMisc9 != second.DirectoryMisc9) return false;
			if (first.DirectoryMisc10 != second.DirectoryMisc10) return false;
			if (first.SetMisc1 != second.SetMisc1) return false;
			if (first.SetMisc2 != second.SetMisc2) return false;
			if (first.SetMisc3 != second.SetMisc3) return false;
			if (first.SetMisc4 != second.SetMisc4) return false;
			if (first.SetMisc5 != second.SetMisc5) return false;
			if (first.SetMisc6 != second.SetMisc6) return false;
			if (first.SetMisc7 != second.SetMisc7) return false;
			if (first.SetMisc8 != second.SetMisc8) return false;
			if (first.SetMisc9 != second.SetMisc9) return false;
			if (first.SetMisc10 != second.SetMisc10) return false;
			if (first.SetMisc11 != second.SetMisc11) return false;
			if (first.SetMisc12 != second.SetMisc12) return false;
			if (first.SetMisc13 != second.SetMisc13) return false;
			if (first.SetMisc14 != second.SetMisc14) return false;
			if (first.SetMisc15 != second.SetMisc15) return false;
			if (first.SetMisc16 != second.SetMisc16) return false;
			if (first.SetMisc17 != second.SetMisc17) return false;
			if (first.SetMisc18 != second.SetMisc18) return false;
			if (first.SetMisc19 != second.SetMisc19) return false;
			// Two criteria that differ only in SetMisc20 pass every earlier check and fail here.
			if (first.SetMisc20 != second.SetMisc20) return false;
			// This is the last check, so criteria that are identical except for FrequentSearchTag
			// still return false.
			if (first.FrequentSearchTag != second.FrequentSearchTag) return false;
			return true;
		}
	}
}
