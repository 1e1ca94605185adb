using System.Collections.Generic;

namespace Unique.DTO.Table.BillingFundedProgramImportTemplateMain
{
	/// <summary>
	/// Custom data comparer, return false if any field do not match
	/// </summary>
	public class Compare
	{
		/// <summary>
		/// Comparer methods
		/// </summary>
		/// <param name="first"></param>
		/// <param name="second"></param>
		/// <returns>True if all are matched, else false</returns>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Both records must be non-null, or the first member access throws
			// NullReferenceException. GUID is tested first, so records for different rows fail on
			// the first comparison.
			if (first.GUID != second.GUID) return false;
			if (first.TemplateName != second.TemplateName) return false;
			if (first.ImportType != second.ImportType) return false;
			// String fields compare by ordinal value: case differences count as a mismatch, and
			// null never equals an empty string.
			if (first.ModelFilePath != second.ModelFilePath) return false;
			if (first.RowsBeforeHeader != second.RowsBeforeHeader) return false;
			if (first.Disabled != second.Disabled) return false;
			if (first.SheetNumber != second.SheetNumber) return false;
			return true;
		}
	}
}
