using System.Collections;

using Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Manages the actions used by the LandRadio class
    /// </summary>
    public class LandRadio : IActionClass, IActionBasic
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "LandRadio";
        /// <summary>Name of the insert action.</summary>
        public const string Insert = ClassName + ".INSERT";
        /// <summary>Name of the insert begin action.</summary>
        public const string InsertBegin = ClassName + ".INSERT.BEGIN";
        /// <summary>Name of the update action.</summary>
        public const string Update = ClassName + ".UPDATE";
        /// <summary>Name of the delete action.</summary>
        public const string Delete = ClassName + ".DELETE";
        /// <summary>Name of the list action.</summary>
        public const string List = ClassName + ".LIST";
        /// <summary>Name of the select action.</summary>
        public const string Select = ClassName + ".SELECT";

        /// <summary>Name of a sub action.</summary>
        public const string SelectForWorkOrder = List + ".SelectForWorkOrder";
        /// <summary>Name of a sub action.</summary>
        public const string ListForNewWorkOrder = List + ".ListForNewWorkOrder";

        /// <summary>
        /// Name of the delete action.
        /// </summary>
        public string DeleteKey => Delete;

        /// <summary>
        /// Name of the insert begin action.
        /// </summary>
        public string InsertBeginKey => InsertBegin;

        /// <summary>
        /// Name of the insert action.
        /// </summary>
        public string InsertKey => Insert;

        /// <summary>
        /// Name of the list action.
        /// </summary>
        public string ListKey => List;

        /// <summary>
        /// Name of the select action.
        /// </summary>
        public string SelectKey => Select;

        /// <summary>
        /// Name of the update action.
        /// </summary>
        public string UpdateKey => Update;

        #endregion

        #region IActionBasic Members

        /// <summary>
        /// Manual activities with associated user actions.
        /// </summary>
        public string ActionGroupName => StringManip.FormatVariableNameForDisplay(GetType().Name);

        /// <summary>
        /// Returns a hashtable of all the possible actions for this class instance.
        /// </summary>
        /// <param name="includeSubActions">Will return the main actions, but also the subactions.</param>
        public Hashtable GetAllActions(bool includeSubActions)
        {
            // Each call returns a new table that the caller owns.
            Hashtable hstActions = new Hashtable();

            // Registers the six standard actions, for example "LandRadio.DELETE".
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // The two work order sub-actions are added only when includeSubActions is true.
            if (includeSubActions)
            {
                GetAllActions_SubActions(hstActions);
            }
            return hstActions;
        }

        /// <summary>
        /// Both names are built from List: "LandRadio.LIST.SelectForWorkOrder" and
        /// "LandRadio.LIST.ListForNewWorkOrder". The readonly fields at the end of the class hold
        /// the same strings for access through an instance. Hardware uses the same suffixes, so the
        /// "LandRadio" prefix is what keeps these names apart. Each sub-action is tied to the
        /// Facade, DAO and Model layers.
        /// </summary>
        private void GetAllActions_SubActions(Hashtable hstActions)
        {
            AddBasic.AddActionToHashTable(hstActions, SelectForWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListForNewWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);
        }
        #endregion

        /// <summary>Name of the select for work order sub action.</summary>
        public readonly string SelectForWorkOrderKey = SelectForWorkOrder;
        /// <summary>Name of the list for new work order sub action.</summary>
        public readonly string ListForNewWorkOrderKey = ListForNewWorkOrder;
    }
}
