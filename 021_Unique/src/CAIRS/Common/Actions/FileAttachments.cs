using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// This action class provides a grouping of actions for the <see cref="FileAttachments"/> class.
    /// </summary>
    public class FileAttachments : IActionClass, IActionBasic
    {
        #region Constants

        /// <summary>
        /// The name of the class.
        /// </summary>
        public const string ClassName = "FileAttachments";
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
        /// Built from Update, so the key is "FileAttachments.UPDATE.MoveAttachments" and follows
        /// any change to Update's text.
        /// </summary>
        public const string MoveAttachments = Update + ".MoveAttachments";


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
            // Taken from the runtime type name rather than ClassName, so a rename changes the
            // grouping key but not the action keys.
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

            // The move key is included only when sub actions are requested.
            if (includeSubActions) {
                AddSubActions(hstActions);
            }

            return hstActions;
        }

        private void AddSubActions(Hashtable hstActions)
        {
            // Registered through AddActionStandard rather than with an explicit execute list.
            AddBasic.AddActionStandard(hstActions, MoveAttachments);
        }


        #endregion

        #region IActionClass

        #endregion
    }

}
