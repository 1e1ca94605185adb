namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PasswordDictionary.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PasswordDictionary : Unique.Lib.Model.Display.PasswordDictionary
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PasswordDictionary"/>.
		/// </summary>
		public PasswordDictionary(): base()
		{
		}

		#endregion // Constructors


	} // class PasswordDictionary
} // namespace Unique.Lib.Model.ParentDisplay
