/*
 * Base for attributes that make LoadField pull a property's value from the page with a regex.
 * Subclasses supply a pattern that captures a group named VALUE and may reshape it in
 * ParseValueStringAsNeeded; GetValueFromMatch returns null when VALUE did not match.
 */
using System;
using System.Text.RegularExpressions;

namespace CyveVik.Avaya
{
	public abstract class SpecialFieldAttribute : Attribute
	{
		protected const string VALUEGRPNAME = @"VALUE";
		public abstract string FieldNameInSwitch { get; }
		public abstract string FieldValueSpecialFieldPattern { get; }

		internal string GetValueFromMatch(Match m)
		{
			var valG = m.Groups[VALUEGRPNAME];
			if (valG.Success)
			{
				return this.ParseValueStringAsNeeded(valG);
			}
			return null;
		}

		protected virtual string ParseValueStringAsNeeded(Group val)
		{
			return val?.Value;
		}
	}
}
