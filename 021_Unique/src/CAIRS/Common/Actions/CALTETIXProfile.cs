using System;
using System.Collections;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Action Class CALTETIXProfile
    /// </summary>
    public class CALTETIXProfile : IActionClass, IActionBasic
    {
		#region Class Action Constants
		/// <summary>
		/// Equals the type name and the prefix of every key below. ActionGroupName uses the runtime
		/// type name rather than this constant.
		/// </summary>
		public const string ClassName = "CALTETIXProfile";
		public const string Insert = "CALTETIXProfile.INSERT";
		public const string InsertBegin = "CALTETIXProfile.INSERT.BEGIN";
		public const string Update = "CALTETIXProfile.UPDATE";
		public const string Delete = "CALTETIXProfile.DELETE";
		public const string List = "CALTETIXProfile.LIST";
		public const string Select = "CALTETIXProfile.SELECT";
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

			// Sub-actions are added only when requested.
			if(includeSubActions)
			{
				AddSubActions(htbTemp);
			}
			return htbTemp;
		}
		#endregion
		#region Private Methods
		/// <summary>
		/// Adds nothing, so the result is the same whether or not this runs.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
		}
		#endregion
  }
}
