using System;
using System.ComponentModel;

namespace Unique.Bindable
{
	/// <summary>
	/// Includes attribute that show display captions for a binding property within a model
	/// </summary>
	[AttributeUsage(AttributeTargets.Property)]
	public sealed class DisplayLabelAttribute : Attribute
	{
		/// <summary>
		/// Defines a display label for a property
		/// </summary>
		/// <param name="label"></param>
		public DisplayLabelAttribute(string label)
		{
			DisplayLabelText = label;
		}

		/// <summary>
		/// User-friendly label for the property
		/// </summary>
		public string DisplayLabelText { get; set; }
	}

	/// <summary>
	/// The key with which label will be searched, if none is given uses name of the property (?)
	/// </summary>
	[AttributeUsage(AttributeTargets.Property)]
	public sealed class DataKeyAttribute : Attribute
	{
		/// <summary>
		/// Key of the property
		/// </summary>
		public string Key { get; set; }

		/// <summary>
		/// Sets the key of a property
		/// </summary>
		/// <param name="p_key"></param>
		public DataKeyAttribute(string p_key)
		{
			Key = p_key;
		}
	}

	/// <summary>
	/// Tool tip text for a class
	/// </summary>
	[AttributeUsage(AttributeTargets.Class)]
	public sealed class ToolTipAttribute : Attribute
	{
		/// <summary>
		/// Tool tip text
		/// </summary>
		public string ToolTipText { get; set; }

		/// <summary>
		/// Sets the tool tip text
		/// </summary>
		/// <param name="toolTip"></param>
		public ToolTipAttribute(string toolTip)
		{
			ToolTipText = toolTip;
		}
	}

	/// <summary>
	/// Marks where a new section header starts on a screen. SubSection is stored as a nullable
	/// value but always set by the constructor.
	/// </summary>
	[AttributeUsage(AttributeTargets.Property)]
	public sealed class SectionAttribute : Attribute
	{
		/// <summary>
		/// Parameterizes a new section header label
		/// </summary>
		/// <param name="headerText"></param>
		/// <param name="subSection"></param>
		public SectionAttribute(string headerText, bool subSection = false)
		{
			SectionHeaderText = headerText;
			SubSection = subSection;
		}

		/// <summary>
		/// Text for the header label of this section
		/// </summary>
		public string SectionHeaderText { get; set; }

		/// <summary>
		/// Gets or sets if this is a sub section
		/// </summary>
		public bool? SubSection { get; set; }

	}

	/// <summary>
	/// Includes attribute that show display captions for a binding property within a model
	/// </summary>
	public sealed class HeaderLabel : Attribute
	{
		/// <summary>
		/// Parameterizes a new section header label
		/// </summary>
		/// <param name="label"></param>
		public HeaderLabel(string label)
		{
			HeaderLabelText = label;
		}

		/// <summary>
		/// Parameterizes a new section header label
		/// </summary>
		/// <param name="label"></param>
		/// <param name="columnWidth"></param>
		public HeaderLabel(string label, double columnWidth)
		{
			// Column index and span stay null unless the four-argument constructor is used.
			HeaderLabelText = label;
			ColumnWidth = columnWidth;
		}
		/// <summary>
		/// Parameterizes a new section header label
		/// </summary>
		/// <param name="label"></param>
		/// <param name="columnWidth"></param>
		/// <param name="columnIndex"></param>
		/// <param name="columnSpan"></param>
		public HeaderLabel(string label, double columnWidth, int columnIndex, int columnSpan)
		{
			HeaderLabelText = label;
			ColumnWidth = columnWidth;
			ColumnIndex = columnIndex;
			ColumnSpan = columnSpan;
		}

		/// <summary>
		/// Text for the header label of this section
		/// </summary>
		public string HeaderLabelText { get; set; }
		/// <summary>
		/// Gets/sets the width of the header label
		/// </summary>
		public double? ColumnWidth { get; set; }
		/// <summary>
		/// Gets/sets the column into which the header should be inserted
		/// </summary>
		public int? ColumnIndex { get; set; }
		/// <summary>
		/// Gets/sets how many column to span with the header
		/// </summary>
		public int? ColumnSpan { get; set; }
	}

}
