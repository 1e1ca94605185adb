namespace Infragistics.Win.UltraWinCalcManager
{
	/// <summary>
	/// Identifies the <see cref="PropertyChanged"/> event property.
	/// </summary>
	public enum PropertyIds
	{
        /// <summary>
		/// The associated item was added to collection.
		/// </summary>
		Added,

		/// <summary>
		/// The associated item was removed from collection.
		/// </summary>
		Removed,

		/// <summary>
		/// The associated item was cleared from collection.
		/// </summary>
		Cleared,
        
		/// <summary>
		///the formula property of the SourceObject changed.
		/// </summary>
		Formula,

		/// <summary>
		///the category property of the SourceObject changed.
		/// </summary>
		Category,

		/// <summary>
		///the NamedReferences property of the SourceObject changed.
		/// </summary>
		NamedReferences,

		/// <summary>
		///the NamedReference property of the SourceObject changed.
		/// </summary>
		NamedReference,

		/// <summary>
		///the PropertyName property of the SourceObject changed.
		/// </summary>
		PropertyName,

		/// <summary>
		///the Alias property of the SourceObject changed.
		/// </summary>
		Alias,

		/// <summary>
		///the ErrorValue property of the SourceObject changed.
		/// </summary>
		ErrorValue,

		/// <summary>
		///the Key property of the SourceObject changed.
		/// </summary>
		Key,
		
		/// <summary>
		///the ErrorIconAlignment property of the SourceObject changed.
		/// </summary>
		ErrorIconAlignment,
		
		/// <summary>
		///the ErrorIcon property of the SourceObject changed.
		/// </summary>
		ErrorIcon,

		/// <summary>
		///the CalcFrequency property of the SourceObject changed.
		/// </summary>
		CalcFrequency,
		
		/// <summary>
		///the AsynchronousCalcDuration property of the SourceObject changed.
		/// </summary>
		AsynchronousCalcDuration,

		/// <summary>
		///the AsynchronousCalcInterval property of the SourceObject changed.
		/// </summary>
		AsynchronousCalcInterval,

		/// <summary>
		///the TreatAsType property of the SourceObject changed.
		/// </summary>
		TreatAsType
	}
}
