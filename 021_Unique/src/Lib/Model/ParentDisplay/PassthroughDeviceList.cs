namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PassthroughDeviceList.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PassthroughDeviceList : Unique.Lib.Model.Display.PassthroughDeviceList
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PassthroughDeviceList"/>.
		/// </summary>
		public PassthroughDeviceList(): base()
		{
		}

		#endregion // Constructors


	} // class PassthroughDeviceList
} // namespace Unique.Lib.Model.ParentDisplay
