namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.ObjectStorage.
	///
	/// Holds the actual object data for can be determined by the ObjectType.
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class ObjectStorage : Unique.Lib.Model.Display.ObjectStorage
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.ObjectStorage"/>.
		/// </summary>
		public ObjectStorage(): base()
		{
		}

		#endregion // Constructors


	} // class ObjectStorage
} // namespace Unique.Lib.Model.ParentDisplay
