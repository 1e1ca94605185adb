using System;

namespace Unique.Framework.Menu
{
	/// <summary>
	/// Raised by IBaseMenuMetaData.DataLoaded when LoadData has finished loading the views and actions.
	/// </summary>
	public class DataLoadedEventArgs : EventArgs
	{
	}
}
