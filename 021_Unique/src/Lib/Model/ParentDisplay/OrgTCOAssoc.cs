namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrgTCOAssoc.
	///
	/// Self referencing table that creates a record of an organizations parent, their parent's parent and so on.  A TCO stands for 'True Chain of Organizations'.
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrgTCOAssoc : Unique.Lib.Model.Display.OrgTCOAssoc
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrgTCOAssoc"/>.
		/// </summary>
		public OrgTCOAssoc(): base()
		{
		}

		#endregion // Constructors


	} // class OrgTCOAssoc
} // namespace Unique.Lib.Model.ParentDisplay
