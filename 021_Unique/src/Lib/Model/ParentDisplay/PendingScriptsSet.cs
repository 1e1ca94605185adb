namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PendingScriptsSet.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PendingScriptsSet : Unique.Lib.Model.Display.PendingScriptsSet
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PendingScriptsSet"/>.
		/// </summary>
		public PendingScriptsSet(): base()
		{
		}

		#endregion // Constructors


	} // class PendingScriptsSet
} // namespace Unique.Lib.Model.ParentDisplay
