namespace Infragistics.Win.UltraWinCalcManager
{
	/// <summary>
	/// The <see cref="UltraCalcManager.ParseValue"/> event handler method. Clients requiring notification when the CalcManager is parsing values should add their handler to the UltraCalcManager.ParseValue event.
	/// </summary>
	public delegate void ParseValueEventHandler( object sender, ParseValueEventArgs e );
}
