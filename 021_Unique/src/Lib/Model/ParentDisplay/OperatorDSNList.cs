namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OperatorDSNList.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OperatorDSNList : Unique.Lib.Model.Display.OperatorDSNList
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OperatorDSNList"/>.
		/// </summary>
		public OperatorDSNList(): base()
		{
		}

		#endregion // Constructors


	} // class OperatorDSNList
} // namespace Unique.Lib.Model.ParentDisplay
