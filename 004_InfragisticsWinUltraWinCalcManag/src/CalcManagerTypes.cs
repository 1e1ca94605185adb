using System;

namespace Infragistics.Win.UltraWinCalcManager
{
	/// <summary>
	/// Arguments of the UltraCalcManager.ValuesDirtied event: what happened and to which object.
	/// </summary>
	public class ValueDirtiedEventArgs : EventArgs
	{
		public ValueDirtiedEventArgs(ValueDirtiedAction action, object sourceObject, string sourceKey, Type type)
		{
			Action = action;
			SourceObject = sourceObject;
			SourceKey = sourceKey;
			Type = type;
		}

		/// <summary>What made the values dirty.</summary>
		public ValueDirtiedAction Action { get; }

		/// <summary>The object whose reference or value changed.</summary>
		public object SourceObject { get; }

		/// <summary>The key of the source object.</summary>
		public string SourceKey { get; }

		/// <summary>The type of the source object; null when a reference was removed.</summary>
		public Type Type { get; }
	}

	/// <summary>
	/// Arguments of the UltraCalcManager.ParseValue event.
	/// </summary>
	public class ParseValueEventArgs : EventArgs
	{
	}

	/// <summary>A named reference of the calc manager.</summary>
	public class NamedReference
	{
	}

	/// <summary>The calculation settings of a control.</summary>
	public class CalcSettings
	{
	}
}

namespace Infragistics.Win.UltraWinCalcManager.FormulaBuilder
{
	/// <summary>A node of the reference tree shown by the formula builder.</summary>
	public class ReferenceNode
	{
	}
}
