/*
 * Supplies the six basic action keys for notes, each composed from ClassName. Each GetAllActions
 * call builds a new action table by passing the instance and the sub-action flag to AddBasic; no
 * note-specific sub-actions are registered.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Summary description for Note.
	/// </summary>
	public class Note : IActionClass, IActionBasic
	{
		public const string ClassName = "Note";

		public const string Insert			= ClassName + "."  + "INSERT";
		/// <summary>
		/// Composes to "Note.INSERT.BEGIN" because it extends Insert; the other keys are one level
		/// deep, like "Note.SELECT".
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
			get { return StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			// A fresh Hashtable is made per call, so a caller can modify the result without
			// affecting later calls.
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
