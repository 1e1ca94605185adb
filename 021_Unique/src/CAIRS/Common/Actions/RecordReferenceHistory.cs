/*
 * Publishes the read-only list and select keys for RecordReferenceHistory. The insert,
 * insert-begin and update keys are null. GetAllActions adds only what the shared basic-action
 * helper gives for this instance.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class RecordReferenceHistory : IActionClass, IActionBasic
	{
		public const string ClassName = "RecordReferenceHistory";
		public const string List = "RecordReferenceHistory.LIST";
		public const string Select = "RecordReferenceHistory.SELECT";

		public string DeleteKey
		{
			// Returns an empty string, while the other absent keys in this class return null; a
			// caller that tests only for null will treat the two differently.
			get { return ""; }
		}

		public string InsertBeginKey
		{
			get{ return null; }
		}

		public string InsertKey
		{
			get{ return null; }
		}

		public string ListKey
		{
			get{ return List; }
		}

		public string SelectKey
		{
			get{ return Select; }
		}

		public string UpdateKey
		{
			get{ return null; }
		}

		public string ActionGroupName
		{
			get
			{
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();

			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

			// Empty branch, so asking for sub-actions adds nothing beyond the basic set.
			if(includeSubActions)
			{
			}

			return hstActions;
		}
	}
}
