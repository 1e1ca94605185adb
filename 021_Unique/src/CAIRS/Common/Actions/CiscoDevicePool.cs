/*
 * Defines the action keys for device pools and reports them to the action framework. Each key is a
 * compile-time string made of ClassName plus an ActionKey constant. The four extra actions also
 * add a dotted suffix. The six Key properties give the basic keys to IActionBasic callers.
 * GetAllActions builds a fresh Hashtable on each call and lets AddBasicActionsToHashTable fill it
 * from this instance. Only when includeSubActions is true does it add the extra actions through
 * AddSubActions.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoDevicePool : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "CiscoDevicePool";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions

		/// <summary>
		/// Extra keys reuse the Update, List or Select segment before their suffix. An import is
		/// keyed like an update, and each load is keyed like a list or select.
		/// </summary>
		public const string ImportDevicePools = ClassName + ActionKey.Update + ".ImportDevicePools";
		public const string LoadDevicePools = ClassName + ActionKey.List + ".LoadDevicePools";
		public const string SaveDevicePool = ClassName + ActionKey.Update + ".SaveDevicePool";
		public const string LoadConnection = ClassName + ActionKey.Select + ".LoadConnection";
		#endregion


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
		
		public string ActionGroupName
		{
			get { return GetType().Name.FormatVariableNameForDisplay(); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			var hstActions = new Hashtable();

			hstActions.AddBasicActionsToHashTable(this, includeSubActions);

			if (includeSubActions)
			{
				AddSubActions(hstActions);
			}
			return hstActions;
		}

		private void AddSubActions(Hashtable hstActions)
		{

			hstActions.AddActionToHashTable(ImportDevicePools, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(LoadConnection, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(LoadDevicePools, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(SaveDevicePool, Execute.Facade, Execute.DAO, Execute.Model);
		}
	}
}
