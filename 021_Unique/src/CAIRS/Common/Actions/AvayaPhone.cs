using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// This action class provides a grouping of actions for the <see cref="AvayaPhone"/> class.
    /// </summary>
    public class AvayaPhone : IActionClass, IActionBasic
    {
        #region Constants

        /// <summary>
        /// The name of the class.
        /// </summary>
        public const string ClassName = "AvayaPhone";
        /// <summary>
        /// The insert action.
        /// </summary>
        public const string Insert = ClassName + ".INSERT";
        /// <summary>
        /// The insert begin action.
        /// </summary>
        public const string InsertBegin = ClassName + ".INSERT.BEGIN";
        /// <summary>
        /// The update action.
        /// </summary>
        public const string Update = ClassName + ".UPDATE";
        /// <summary>
        /// The delete action.
        /// </summary>
        public const string Delete = ClassName + ".DELETE";
        /// <summary>
        /// The list action.
        /// </summary>
        public const string List = ClassName + ".LIST";
        /// <summary>
        /// The select action.
        /// </summary>
        public const string Select = ClassName + ".SELECT";
        /// <summary>
        /// The key text is "AvayaPhone.LIST.GetAssociationItemsBySwitchGuid". The verb segment in
        /// each key below is part of the stored string and need not match the member's prefix.
        /// </summary>
        public const string GetAssociationItemsBySwitchGuid = ClassName + ".LIST.GetAssociationItemsBySwitchGuid";
        public const string GetAssociatedAvayaData = ClassName + ".LIST.GetAssociatedAvayaData";
        /// <summary>
        /// Filed under SELECT, while the other Get member sits under LIST.
        /// </summary>
        public const string GetConnectivityBySetGUID = ClassName + ".SELECT.GetConnectivityBySetGUID";
        public const string LoadAPIExistingSet = ClassName + ".SELECT.LoadAPIExistingSet";
        /// <summary>
        /// Filed under UPDATE although the name starts with Load:
        /// "AvayaPhone.UPDATE.LoadAPIPhoneTemplate".
        /// </summary>
        public const string LoadAPIPhoneTemplate = ClassName + ".UPDATE.LoadAPIPhoneTemplate";
        public const string LoadAPIItemDetail = ClassName + ".SELECT.LoadAPIItemDetail";
        public const string LoadSwitchConnection = ClassName + ".SELECT.LoadSwitchConnection";
        public const string SelectForWorkOrder = ClassName + ".LIST.SelectForWorkOrder";
        /// <summary>
        /// Filed under LIST although the name starts with Select.
        /// </summary>
        public const string SelectOpenNewWorkOrder = ClassName + ".LIST.SelectOpenNewWorkOrder";
        public const string ListConnectivityView = ClassName + ".LIST.ConnectivityView";
        public const string ListAccountingView = ClassName + ".LIST.AccountingView";
        public const string ListEquipmentServiceView = ClassName + ".LIST.EquipmentServiceView";
        public const string SinglePhoneSync = ClassName + ".SELECT.SinglePhoneSync";
        /// <summary>
        /// The only sub action under DELETE, and the only one registered through AddActionStandard.
        /// </summary>
        public const string RemoveDeletedAvayaPhone = ClassName + ".DELETE.RemoveDeletedAvayaPhone";
        #endregion

        #region Public Accessor

        /// <summary>
        /// Gets the delete action.
        /// </summary>
        public string DeleteKey
        {
            get { return Delete; }
        }
        /// <summary>
        /// Gets the insert begin action.
        /// </summary>
        public string InsertBeginKey
        {
            get { return InsertBegin; }
        }
        /// <summary>
        /// Gets the insert action.
        /// </summary>
        public string InsertKey
        {
            get { return Insert; }
        }
        /// <summary>
        /// Gets the list action.
        /// </summary>
        public string ListKey
        {
            // Must stay non-empty, because ActionSecurityGroup.ActionKeysRequired throws when this
            // class is the primary class and its list key is empty.
            get { return List; }
        }
        /// <summary>
        /// Gets the select action.
        /// </summary>
        public string SelectKey
        {
            get { return Select; }
        }
        /// <summary>
        /// Gets the update action.
        /// </summary>
        public string UpdateKey
        {
            get { return Update; }
        }
        /// <summary>
        /// Gets the name of the sub action class.
        /// </summary>
        /// <value>The name of the sub action class.</value>
        public string ActionGroupName
        {
            // Taken from the runtime type name, so a subclass or renamed type changes the grouping
            // key while the action keys stay the same.
            get { return StringManip.FormatVariableNameForDisplay(GetType().Name); }
        }

        #endregion

        #region Virtual Functions

        /// <summary>
        /// Gets all the actions belonging to this sub action class.
        /// </summary>
        /// <param name="includeSubActions">if set to <c>true</c> [include sub actions].</param>
        public Hashtable GetAllActions(bool includeSubActions)
        {
            Hashtable hstActions = new Hashtable();

            //Add the basic actions
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Sub actions are added only when includeSubActions is true.
            if (includeSubActions) {
                AddSubActions(hstActions);
            }

            return hstActions;
        }

        private void AddSubActions(Hashtable hstActions)
        {
            // Each of these registers with the explicit Facade, DAO and Model execute list. A
            // constant declared above is not returned unless it is listed here.
            AddBasic.AddActionToHashTable(hstActions, LoadAPIExistingSet, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, LoadAPIPhoneTemplate, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, LoadAPIItemDetail, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, LoadSwitchConnection, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, SelectForWorkOrder, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, ListConnectivityView, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
			AddBasic.AddActionToHashTable(hstActions, ListAccountingView, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, ListEquipmentServiceView, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, GetConnectivityBySetGUID, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, SelectOpenNewWorkOrder, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, SinglePhoneSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });


            AddBasic.AddActionToHashTable(hstActions, GetAssociationItemsBySwitchGuid, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            AddBasic.AddActionToHashTable(hstActions, GetAssociatedAvayaData, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            // Registered through AddActionStandard, unlike the other sub actions of this class.
            AddBasic.AddActionStandard(hstActions, RemoveDeletedAvayaPhone);
        }


        #endregion

        #region IActionClass

        #endregion
    }


}
