namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OperatorDSN.
	///
	/// Provides the link between a call manager system and an operator dsn.  Used in the correlation engine to verify the phone/calling number making the call and then verify that the user account is allowed to use the operator DSN
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OperatorDSN : Unique.Lib.Model.Display.OperatorDSN
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OperatorDSN"/>.
		/// </summary>
		public OperatorDSN(): base()
		{
		}

		#endregion // Constructors


	} // class OperatorDSN
} // namespace Unique.Lib.Model.ParentDisplay
