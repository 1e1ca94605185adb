/*
 * Defines the action keys for Cisco phones, the largest set in these files, and gathers them into
 * a table. Besides the six base keys returned by the *Key properties, it declares fourteen extra
 * keys under LIST, SELECT, UPDATE and DELETE segments. GetAllActions starts a new Hashtable and
 * lets AddBasic fill it from this instance. When includeSubActions is true, it calls
 * AddSubActions, which registers thirteen extra keys with the three Execute values and
 * RemoveDeletedCiscoPhone through AddActionStandard.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoPhone : IActionClass, IActionBasic
	{
        public const string ClassName = "CiscoPhone";

        public const string Insert                                  = "CiscoPhone.INSERT";
        public const string InsertBegin                             = "CiscoPhone.INSERT.BEGIN";

        public const string Update                                  = "CiscoPhone.UPDATE";

        public const string Delete                                  = "CiscoPhone.DELETE";

        public const string List                                    = "CiscoPhone.LIST";

        public const string Select                                  = "CiscoPhone.SELECT";

        /// <summary>
        /// This key and its literal neighbours do not follow ClassName, while the keys declared
        /// after AddSubActions are built from it. Both forms currently begin with "CiscoPhone".
        /// </summary>
        public const string GetAssociationItemsBySwitchGuid         = "CiscoPhone.LIST.GetAssociationItemsBySwitchGuid";
        public const string GetAssociatedCiscoData                  = "CiscoPhone.LIST.GetAssociatedCiscoData";

        /// <summary>
        /// This key sits under SELECT, while the two keys just above sit under LIST.
        /// </summary>
        public const string GetConnectivityBySetGUID                = "CiscoPhone.SELECT.GetConnectivityBySetGUID";

        public const string LoadAPIExistingSet                      = "CiscoPhone.SELECT.LoadAPIExistingSet";
        /// <summary>
        /// This key is placed under UPDATE, while the other three Load keys are under SELECT.
        /// </summary>
        public const string LoadAPIPhoneTemplate                    = "CiscoPhone.UPDATE.LoadAPIPhoneTemplate";
        public const string LoadAPIItemDetail                       = "CiscoPhone.SELECT.LoadAPIItemDetail";
        public const string LoadSwitchConnection                    = "CiscoPhone.SELECT.LoadSwitchConnection";

		public string DeleteKey 
		{  
			get
			{  
				return (CiscoPhone.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoPhone.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoPhone.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoPhone.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoPhone.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoPhone.Update);
            }
		}  



		public string ActionGroupName 
		{  
			get
			{  
				return (StringManip.FormatVariableNameForDisplay(this.GetType().Name));
            }
		}  

		

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
            
			if(includeSubActions == true)
			{
				// This call is skipped when includeSubActions is false, which leaves all fourteen
				// extra keys out of the result.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		private void AddSubActions(Hashtable hstActions)
		{
            // The order of registration here has no effect on lookups, because a Hashtable is
            // keyed by the string, not by position.
            AddBasic.AddActionToHashTable(hstActions, LoadAPIExistingSet, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadAPIPhoneTemplate, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadAPIItemDetail, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadSwitchConnection, Execute.Facade, Execute.DAO, Execute.Model);
            // SelectForWorkOrder is registered in this group, although its key text puts it under
            // LIST.
            AddBasic.AddActionToHashTable(hstActions, SelectForWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);

            // Add List Actions.
            AddBasic.AddActionToHashTable(hstActions, ListConnectivityView, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListAccountingView, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListEquipmentServiceView, Execute.Facade, Execute.DAO, Execute.Model);

            // Add Select Actions.
            AddBasic.AddActionToHashTable(hstActions, GetConnectivityBySetGUID, Execute.Facade, Execute.DAO, Execute.Model);

            // SelectOpenNewWorkOrder is a LIST key and SinglePhoneSync a SELECT key, yet both are
            // registered in the same way as the rest.
            AddBasic.AddActionToHashTable(hstActions, SelectOpenNewWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SinglePhoneSync, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, GetAssociationItemsBySwitchGuid, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, GetAssociatedCiscoData, Execute.Facade, Execute.DAO, Execute.Model);

            // Only this key goes through AddActionStandard; every other key in this method passes
            // the three Execute values explicitly.
            AddBasic.AddActionStandard(hstActions, RemoveDeletedCiscoPhone);
        }
        
        /// <summary>
        /// Declared after AddSubActions, which const fields allow. It evaluates to
        /// "CiscoPhone.LIST.SelectForWorkOrder".
        /// </summary>
        public const string SelectForWorkOrder = CiscoPhone.ClassName + ".LIST.SelectForWorkOrder";

        public const string SelectOpenNewWorkOrder = CiscoPhone.ClassName + ".LIST.SelectOpenNewWorkOrder";


        /// <summary>
        /// The three view keys share the LIST segment and differ only in their suffix, which keeps
        /// them as separate table entries.
        /// </summary>
        public const string ListConnectivityView              = CiscoPhone.ClassName + ".LIST.ConnectivityView";

        public const string ListAccountingView              = CiscoPhone.ClassName + ".LIST.AccountingView";

        public const string ListEquipmentServiceView              = CiscoPhone.ClassName + ".LIST.EquipmentServiceView";


        /// <summary>
        /// Evaluates to "CiscoPhone.SELECT.SinglePhoneSync", under SELECT unlike the LIST keys just
        /// above.
        /// </summary>
        public const string SinglePhoneSync                     = CiscoPhone.ClassName + ".SELECT.SinglePhoneSync";
        /// <summary>
        /// Evaluates to "CiscoPhone.DELETE.RemoveDeletedCiscoPhone", the only extra DELETE key in
        /// this class.
        /// </summary>
        public const string RemoveDeletedCiscoPhone             = CiscoPhone.ClassName + ".DELETE.RemoveDeletedCiscoPhone";
    }
} 
