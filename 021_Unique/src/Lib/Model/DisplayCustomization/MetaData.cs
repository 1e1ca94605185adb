/*
 * Declares plain containers for per-field display settings. PrintSettingsAttribute tags properties
 * or fields with a print name and a PDF flag, Field holds one field's layout and lookup settings,
 * and MetaData maps names to Field entries.
 */
using System.Collections.Generic;
using System.ComponentModel;
using MD = System.ComponentModel.DataAnnotations;


namespace Unique.Lib.Model.DisplayCustomization
{
	#region MetaData

	[global::System.AttributeUsage(global::System.AttributeTargets.Property | global::System.AttributeTargets.Field)]
	public class PrintSettingsAttribute : System.Attribute
	{
		/// <summary>
		/// The parameterless form leaves AddToPDF false, while the named form defaults it to true.
		/// </summary>
		public PrintSettingsAttribute() { }

		public PrintSettingsAttribute(string name, bool addToPdf = true)
		{
			Name = name;
			AddToPDF = addToPdf;
		}

		public string Name { get; set; }
		public bool AddToPDF { get; set; }
	}

	[global::System.Serializable()]
	public class Field
	{
		public string Name;
		public int Position;
		public int? Width;
		public bool ReadOnly;
		public bool Visible;
		public string Caption;
		public string CustomHelp;
		public bool IsFK;
		public string ForeignRecordPropertyName;
		public string ForeignRecordLookupName;
		public string TypeName;
		public bool IsNullable;
	}


	[global::System.Serializable()]
	public class MetaData
	{
		public Dictionary<string, Field> Fields = new Dictionary<string, Field>();
	}
	#endregion
}
