namespace Infragistics.Win.UltraWinCalcManager
{
	/// <summary>
	/// The <see cref="UltraCalcManager.ValuesDirtied"/> event handler method. Clients requiring notification when values are marked Dirty should add their handler to the UltraCalcManager.ValuesDirtied event.
	/// </summary>
	public delegate void ValueDirtiedEventHandler(object sender, ValueDirtiedEventArgs e);
}
