/*
 * Publishes the six basic action keys for UserBetaFeature and builds them into a table.
 * GetAllActions adds them through AddBasic. When asked it calls GetSubActions, which adds nothing,
 * so the flag changes nothing in this class's own code.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class UserBetaFeature : IActionClass, IActionBasic
	{
		public const string ClassName = "UserBetaFeature";

		/// <summary>
		/// The keys are ClassName plus a verb; INSERT.BEGIN is kept distinct from INSERT.
		/// </summary>
		public const string Insert = "UserBetaFeature.INSERT";
		public const string InsertBegin = "UserBetaFeature.INSERT.BEGIN";
		public const string Update = "UserBetaFeature.UPDATE";
		public const string Delete = "UserBetaFeature.DELETE";
		public const string List = "UserBetaFeature.LIST";
		public const string Select = "UserBetaFeature.SELECT";
		public string DeleteKey
		{
			get{ return Delete; }
		}
		
		public string InsertBeginKey
		{
			get{ return InsertBegin; }
		}

		public string InsertKey
		{
			get{ return Insert; }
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
			get{ return Update; }
		}

		public string ActionGroupName
		{
			get
			{
				// The display name comes from the runtime type, so a derived class would report
				// its own name.
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
            		
			// Only the GetSubActions call depends on the flag, because the if has no braces.
			if(includeSubActions)
				GetSubActions(hstActions);
			
			return hstActions;
		}

		/// <summary>
		/// Empty; a new sub-action needs a constant and a registration here.
		/// </summary>
		private void GetSubActions(Hashtable hstActions)
		{
            
		}
	}
}
