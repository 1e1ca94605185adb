/*
 * Supplies the six basic action keys for note categories and builds the action table by handing
 * the instance and the sub-action flag to AddBasic. No category-specific sub-actions are added, so
 * the result depends only on these keys.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Summary description for NoteCategory.
	/// </summary>
	public class NoteCategory : IActionClass, IActionBasic
	{
		public const string ClassName = "NoteCategory";

		public const string Insert			= ClassName + "."  + "INSERT";
		/// <summary>
		/// Extends Insert, giving "NoteCategory.INSERT.BEGIN"; renaming ClassName changes every key
		/// at once.
		/// </summary>
		public const string InsertBegin		= Insert + "." + "BEGIN";
		public const string Update			= ClassName + "."  + "UPDATE";
		public const string Delete			= ClassName + "."  + "DELETE";
		public const string List			= ClassName + "."  + "LIST";
		public const string Select			= ClassName + "."  + "SELECT";

		#region IActionBasic Members

		public string DeleteKey
		{
			get { return Delete; }
		}

		public string InsertBeginKey
		{
			get { return InsertBegin; }
		}

		public string InsertKey
		{
			get { return Insert; }
		}

		public string ListKey
		{
			get { return List; }
		}

		public string SelectKey
		{
			get { return Select; }
		}

		public string UpdateKey
		{
			get { return Update; }
		}

		#endregion

		#region IActionClass Members

		public string ActionGroupName
		{
			// Derived from GetType().Name at runtime, not from the ClassName constant, so the two
			// can differ if either is renamed.
			get { return StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
			if (includeSubActions)
			{
			}
			return hstActions;
		}
		#endregion
	}
}
