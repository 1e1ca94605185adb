using System.Diagnostics.CodeAnalysis;

namespace Infragistics.Win.UltraWinCalcManager
{
	/// <summary>
	/// Identifies the <see cref="ValuesDirtied"/> event property.
	/// </summary>
	[SuppressMessage("Microsoft.Naming", "CA1717:OnlyFlagsEnumsShouldHavePluralNames")]
	public enum ValueDirtiedAction
	{		
		/// <summary>
		/// Indicates that ValueDirtiedEventArgs.SourceObject equals the object where a <see cref="Formula"/> reference	was Added.
		/// </summary>
		ReferenceAdded,
		/// <summary>
		/// Indicates that ValueDirtiedEventArgs.SourceObject equals the object where a <see cref="Formula"/> reference was Removed.<br />
		/// Please use the <see cref="ValueDirtiedEventArgs.SourceObject"/> and <see cref="ValueDirtiedEventArgs.SourceKey"/> only, re the type will always be null;
		/// </summary>
		ReferenceRemoved,
		
		/// <summary>
		/// Indicates that ValueDirtiedEventArgs.SourceObject "should" equal the object where a <see cref="Formula"/> reference changed to a <see cref="RowCellReferenceData"/>.
		/// </summary>
		RowReferenceAdded,
		/// <summary>
		/// Indicates that ValueDirtiedEventArgs.SourceObject equals a row that USED to be referenced by a formula.
		/// </summary>
		RowReferenceRemoved,	

		/// <summary>
		/// Indicates the associated <see cref="ValuesDirtied"/> event is being raised as a result of a Rows Resynch in the referenced <see cref="UltraGrid"/>. The <see cref="UltraCalcManager"/> uses the Row's <see cref="Key"/> property for unique reference match
		/// </summary>
		RowsCollectionReferenceResynched,
		/// <summary>
		/// Indicates the associated <see cref="ValuesDirtied"/> event is being raised as a result of the Rows being Sorted in the referenced <see cref="UltraGrid"/>
		/// </summary>
		RowsCollectionReferenceSorted,

		/// <summary>
		/// Indicates the associated <see cref="ValuesDirtied"/> event is being raised as a result of the Rows Being Hidden (IE: Filtered) in the referenced <see cref="UltraGrid"/>
		/// </summary>
		RowsCollectionVisibilityChanged,
		
		/// <summary>
		/// Indicates the associated <see cref="ValuesDirtied"/> event is being raised because a <see cref="FormulaData.Formula"/> value was added to the <see cref="CalcReferenceCollection"/> the event relates to.
		/// </summary>
		FormulaAdded,
		/// <summary>
		/// Indicates the associated <see cref="ValuesDirtied"/> event is being raised because a <see cref="FormulaData.Formula"/> value was removed from the <see cref="CalcReferenceCollection"/> the event relates to.
		/// </summary>
		FormulaRemoved,

		/// <summary>
		/// Indicates the associated <see cref="ValuesDirtied"/> event is being raised because a <see cref="FormulaData.Formula"/> value was modified.
		/// </summary>
		ValueChanged
	}
}
