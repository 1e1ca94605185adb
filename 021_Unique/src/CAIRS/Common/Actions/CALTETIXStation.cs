using System;
using System.Collections;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Action Class CALTETIXStation
    /// </summary>
    public class CALTETIXStation : IActionClass, IActionBasic
    {
		#region Class Action Constants
		/// <summary>
		/// Equals the type name and the prefix of every key below. ActionGroupName uses the runtime
		/// type name rather than this constant.
		/// </summary>
		public const string ClassName = "CALTETIXStation";
		public const string Insert = "CALTETIXStation.INSERT";
		public const string InsertBegin = "CALTETIXStation.INSERT.BEGIN";
		public const string Update = "CALTETIXStation.UPDATE";
		public const string Delete = "CALTETIXStation.DELETE";
		public const string List = "CALTETIXStation.LIST";
		public const string Select = "CALTETIXStation.SELECT";
		/// <summary>
		/// The ".LIST." keys are not part of the basic set. They are registered only by
		/// AddSubActions.
		/// </summary>
		public const string ListStationByDevice		= "CALTETIXStation.LIST.StationByDevice";
		public const string ListStationByPickupGroup	= "CALTETIXStation.LIST.StationByPickupGroup";
		public const string ListStationByTelephonyArea	= "CALTETIXStation.LIST.StationByTelephonyArea";
		public const string ListStationByZone	= "CALTETIXStation.LIST.StationByZone";
		public const string ListCaltetixStationAddressAssocViewByAddress = "CALTETIXStation.LIST.CaltetixStationAddressAssocByAddress";
		#endregion

		#region Public Properties

		//delete
		public string DeleteKey
		{
			// Returns the constant so that code holding this object only as IActionBasic can reach
			// the delete key.
			get {return Delete;}
		}

		//insert begin
		public string InsertBeginKey
		{
			get {return InsertBegin;}
		}

		//insert
		public string InsertKey
		{
			get {return Insert;}
		}

		//list
		public string ListKey
		{
			get {return List;}
		}

		//select
		public string SelectKey
		{
			get {return Select;}
		}

		//update
		public string UpdateKey
		{
			get {return Update;}
		}

		/// <summary>
		/// The display name of this action group, formatted from the class name.
		/// </summary>
		public string ActionGroupName
		{
			get{return Unique.Utilities.StringManip.FormatVariableNameForDisplay(this.GetType().Name);}
		}


		#endregion

		#region Public Methods

		/// <summary>
		/// Returns a list of all the default Actions for this class with the
		/// default Execution sequence defined.  Override the method to customize
		/// your own list of Actions.
		/// </summary>
		/// <param name="includeSubActions"></param>
		/// <returns>List</returns>
		public Hashtable GetAllActions( bool includeSubActions )
		{
			Hashtable htbTemp = new Hashtable();
			// Receives this instance rather than key strings, and the flag is passed on as well.
			AddBasic.AddBasicActionsToHashTable(htbTemp, this, includeSubActions);

			// With false, none of the five list sub-actions is in the returned table.
			if(includeSubActions)
			{
				AddSubActions(htbTemp);
			}
			return htbTemp;
		}
		#endregion
		#region Private Methods
		private void AddSubActions(Hashtable hstActions)
		{
			// All five list sub-actions go through Facade, DAO and Model.
			AddBasic.AddActionToHashTable(hstActions, ListStationByDevice,Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListStationByPickupGroup,Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListCaltetixStationAddressAssocViewByAddress,Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListStationByTelephonyArea,Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListStationByZone,Execute.Facade, Execute.DAO, Execute.Model);
		}
		#endregion
  }
}
