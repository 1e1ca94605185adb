// Stand-in for the outside Remedy interface library. Remedy.Lib.Remedy: the Remedy service and field-map types of the Remedy interface library that
// the CAIRS order code names; that library is not in the first commit.
using System.Collections.Generic;
using System.Linq;

namespace Remedy.Lib.Remedy
{
	/// <summary>
	/// One configured Remedy service: its name, the qualification (SQL condition) that selects its
	/// CAIRS orders, and whether it handles troubles rather than orders.
	/// </summary>
	public class RemedyService
	{
		public string RemedyServiceName { get; set; }
		public string Qualification { get; set; }
		public bool IsTrouble { get; set; }
	}

	/// <summary>
	/// One field of a Remedy ticket with its value; a field that carries one of the special
	/// meanings says which.
	/// </summary>
	public class FieldMap
	{
		public enum SpecialField
		{
			Status,
			Status_Reason
		}

		public SpecialField? Special { get; set; }
		public string Value { get; set; }

		/// <summary>
		/// The value of the first field that carries the special meaning; null when none does.
		/// </summary>
		public static string GetValueFromSpecialField(SpecialField specialField, List<FieldMap> fields)
		{
			return fields?.FirstOrDefault(f => f.Special == specialField)?.Value;
		}
	}
}
