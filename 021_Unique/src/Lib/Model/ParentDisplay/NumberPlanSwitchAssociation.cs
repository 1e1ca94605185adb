namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.NumberPlanSwitchAssociation.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class NumberPlanSwitchAssociation : Unique.Lib.Model.Display.NumberPlanSwitchAssociation
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.NumberPlanSwitchAssociation"/>.
		/// </summary>
		public NumberPlanSwitchAssociation(): base()
		{
		}

		#endregion // Constructors


	} // class NumberPlanSwitchAssociation
} // namespace Unique.Lib.Model.ParentDisplay
