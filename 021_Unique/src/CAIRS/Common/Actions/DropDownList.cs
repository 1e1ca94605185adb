using System.Collections;

using Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Manages the actions used by the DropDownList class
    /// </summary>
    public class DropDownList : IActionClass, IActionBasic
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "DropDownList";
        /// <summary>Name of the list action.</summary>
        public const string List = ClassName + ".LIST";

        /// <summary>
        /// Name of the delete action.
        /// </summary>
        public string DeleteKey => null;

        /// <summary>
        /// Name of the insert begin action.
        /// </summary>
        public string InsertBeginKey => null;

        /// <summary>
        /// Name of the insert action.
        /// </summary>
        public string InsertKey => null;

        /// <summary>
        /// Name of the list action.
        /// </summary>
        public string ListKey => List;

        /// <summary>
        /// Name of the select action.
        /// </summary>
        public string SelectKey => null;

        /// <summary>
        /// Name of the update action.
        /// </summary>
        public string UpdateKey => null;

        #endregion

        #region Sub tables

        /// <summary>Name of the translate action.</summary>
        public const string Translate = List + ".Translate";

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

            // Only ListKey returns a name here ("DropDownList.LIST"). The other five keys return
            // null.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // Translate is added only when includeSubActions is true.
            if (includeSubActions)
            {
                GetAllActions_SubActions(hstActions);
            }
            return hstActions;
        }

        /// <summary>
        /// Translate is built from List, so its name is "DropDownList.LIST.Translate". It is tied
        /// to the Facade, DAO and Model layers.
        /// </summary>
        private void GetAllActions_SubActions(Hashtable hstActions)
        {
            AddBasic.AddActionToHashTable(hstActions, Translate, Execute.Facade, Execute.DAO, Execute.Model);
        }

        #endregion
    }
}
