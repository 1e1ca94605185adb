using Unique.CoreBase.DTO;
using Unique.DTO.Table.PhoneBookModifyRequest;
namespace Unique.DTO.Table.PhoneBookModifyRequest {
	/// <summary>
	/// Both arguments must be non-null, because the first property read throws otherwise. Strings
	/// compare by ordinal, case-sensitive value, with null differing from empty.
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
			if (first.SetMainGUID != second.SetMainGUID) return false;
			//check simple properties
			if (first.OrganizationGUID != second.OrganizationGUID) return false; //uses nullable guid comparison
			if (first.PrimaryNumber != second.PrimaryNumber) return false;
			if (first.DirectoryNumber != second.DirectoryNumber) return false;
			if (first.SiteGUID != second.SiteGUID) return false; //uses nullable guid comparison
			if (first.BuildingGUID != second.BuildingGUID) return false; //uses nullable guid comparison
			if (first.Room != second.Room) return false;
			if (first.JobDescription != second.JobDescription) return false;
			// IsMatch ignores any mapped column of DTOBasic that is not checked above.
			return true;
		}
	}
}
