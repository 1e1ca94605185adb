using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// This action class provides a grouping of actions for the <see cref="AvayaDirectory"/> class.
    /// </summary>
    public class AvayaDirectory : IActionClass, IActionBasic
    {
        #region Constants

        /// <summary>
        /// The name of the class.
        /// </summary>
        public const string ClassName = "AvayaDirectory";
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
            // Comes from the runtime type name, so renaming the type moves it to a different slot
            // in an ActionSecurityGroup category.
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
            // A new table is built on every call, so callers can change the result without
            // affecting later calls.
            Hashtable hstActions = new Hashtable();

            //Add the basic actions
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // No sub actions exist, so the flag only changes what the basic helper adds.
            if (includeSubActions) {
                AddSubActions(hstActions);
            }

            return hstActions;
        }

        /// <summary>
        /// Empty. Any sub action key added to this class must also be registered here to be
        /// returned.
        /// </summary>
        private void AddSubActions(Hashtable hstActions)
        {
            
        }


        #endregion

        #region IActionClass

        #endregion
    }
}
