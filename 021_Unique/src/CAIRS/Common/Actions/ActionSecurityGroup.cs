using System;
using System.Collections.Generic;
using System.Collections;
using Newtonsoft.Json;
using Unique.CoreBase.ActionBase;
using Unique.DTO.Table.ActionSecurity;
using Unique.Utilities;
using Unique.Utilities.Menu;
using System.Data;
using Microsoft.Win32;
using System.Net.Sockets;
using System.Security.Principal;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// This class provides a custom security grouping for actions, separating
    /// actions into categories.
    /// </summary>
    public class ActionSecurityGroup : IActionSecurityGroup
    {
        /// <summary>
        /// A named bucket of action classes shown together in the action security form. Items are
        /// keyed by ActionGroupName in a SortedList, so they come back in key order rather than
        /// insertion order, and each name can appear only once.
        /// </summary>
        public class CategoryClass {

            #region Private Accessor Fields

            /// <summary>
            /// The key is the item's ActionGroupName. SortedList.Add throws on an existing key,
            /// which is why additions go through AddActionClassIfMissing.
            /// </summary>
            private SortedList<string, SecurityActionItem> m_lstActionItems;
            private string m_categoryName;
            private Guid m_categoryGuid;
            private System.Data.DataRow m_relatedDataRow;
            #endregion

            #region Public Accessors

            public CategoryClass(string p_categoryName) {
                m_categoryName = p_categoryName;
                // Every instance gets a new GUID, so the same category name gets a different GUID
                // each time a group is built. It identifies the category only for the lifetime of
                // this object.
                m_categoryGuid = Guid.NewGuid();
                m_lstActionItems = new SortedList<string, SecurityActionItem>();
            }

            public SortedList<string, SecurityActionItem> ActionItemList {
                get { return m_lstActionItems; }
            }

            public string CategoryName {
                get { return m_categoryName; }
            }

            public Guid CategoryGUID {
                get { return m_categoryGuid; }
            }

            /// <summary>
            /// Stays null until a caller assigns it; nothing in this class reads it.
            /// </summary>
            public System.Data.DataRow RelatedDataRow {
                get { return m_relatedDataRow; }
                set { m_relatedDataRow = value; }
            }

            #endregion
        }
        /// <summary>
        /// Defines a security item for an action class.
        /// </summary>
        public class SecurityActionItem {

            #region Private Accessor Fields

            private IActionClass m_actionClass;
            private bool m_isLimitedToSingleKey;
            private Fields m_rootKeyField;
            private SecurityObjectType m_rootKeyInterface;

            #endregion

            #region Public Accessors

            /// <summary>
            /// A new item is not limited. SingleKeyTypeField and SingleKeyTypeInterfaceObjectType
            /// keep their default values until LimitToSingleKey is called.
            /// </summary>
            public SecurityActionItem(IActionClass p_actionClass) {
                m_actionClass = p_actionClass;
            }

            public IActionClass ActionClass {
                get { return m_actionClass; }
            }

            /// <summary>
            /// Gets a value indicating whether this instance is limited to a single key.
            /// </summary>
            /// <value>
            /// 	<c>true</c> if this instance is limited to single key; otherwise, <c>false</c>.
            /// </value>
            /// <remarks>
            /// This property is used to implement the action security using only a single key at a time group.
            /// For example, in the management of application contacts, you don't really want to allow the
            /// user to be able to create new contacts or delete contacts via the list grid.
            /// However, you do want to allow them to insert, update and delete contacts that are only associated
            /// with a specified object (such as a specified switch, organization, work center, site, etc.).
            /// In this situation, you want to pass the security item to the action security form, telling it to
            /// script the select, update and delete action for the specified key, but you also want it to script the list action
            /// (forcefully override/suppress it).
            /// </remarks>
            public bool IsLimitedToSingleKey {
                get { return m_isLimitedToSingleKey; }
            }

            /// <summary>
            /// Limit the security to only this single key.
            /// </summary>
            /// <param name="rootKeyActionType">Type of the root key action.</param>
            public void LimitToSingleKey(
                Unique.DTO.Table.ActionSecurity.ActionTypes rootKeyActionType,
                Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes whichInterface)
            {

                // These casts rely on ActionTypes converting to Fields and ActionInterfaceTypes
                // converting to SecurityObjectType. If either pair stops lining up, the item
                // secures a different key or interface without any error.
                m_rootKeyField = (Fields)rootKeyActionType;
                m_rootKeyInterface = (SecurityObjectType) whichInterface;
                // Nothing resets this flag, so once an item is limited it stays limited.
                m_isLimitedToSingleKey = true;
            }
            /// <summary>
            /// Gets the single key type field.
            /// </summary>
            /// <value>The single key type field.</value>
            public Fields SingleKeyTypeField {
                get { return m_rootKeyField; }
            }
            /// <summary>
            /// Gets the single key type interface object type.
            /// </summary>
            /// <value>The single key type interface object type.</value>
            public SecurityObjectType SingleKeyTypeInterfaceObjectType {
                get { return m_rootKeyInterface; }
            }

            #endregion
        }
        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="ActionSecurityGroup"/> class.
        /// </summary>
        /// <param name="p_primaryActionClass">The p_primary action class.</param>
        public ActionSecurityGroup(IActionClass p_primaryActionClass)
        {
            // The primary class is kept only for ActionKeysRequired; it is not placed in any
            // category here.
            m_primaryActionClass = p_primaryActionClass;
            m_lstActionCategories = new SortedList<string, CategoryClass>();

            // Called for its side effect: the Standard Actions category always exists, even if no
            // class is ever added to it. The returned list is discarded. Because categories live
            // in a SortedList, CategoryList returns names alphabetically, so "Dropdown Management"
            // and "Form Layout" sort ahead of "Standard Actions".
            GetActionClassList(StandardCategory);
        }

        #endregion

        #region Constants

        /// <summary>
        /// Specifies a category that should be displayed to the user in the Dropdown Management section.
        /// </summary>
        /// <remarks>
        /// This will cause the user to be presented screens that allow them to creat and manage their own
        /// custom dropdown values for this category.
        /// </remarks>
        public const string DropdownManagementCategory = "Dropdown Management";
        /// <summary>
        /// Specifies the standard actions category name.
        /// </summary>
        /// <remarks>
        /// The actions under this category are displayed in the standard, main application action tree
        /// for the actions.  There are categories beyond this one, they are here just to keep the lists more managable
        /// for end users.  These additional categories allow the actions to be presented in the action security form
        /// in related groups outside of the standard tree.
        /// </remarks>
        public const string StandardCategory = "Standard Actions";
        /// <summary>
        /// Specifies a category that should be used for viewing, importing or exporting form field layout data.
        /// </summary>
        /// <remarks>
        /// For example, the Switch sheet form might contain several different layouts.  These could be stored in
        /// the database and exported to an XML file.  This category allows for these actions of managing the form layout
        /// information to be placed in a category that is separated from the rest of the application tree.
        /// </remarks>
        public const string FormLayout = "Form Layout";

        #endregion

        #region Private Accessor Fields

        private IActionClass m_primaryActionClass;
        private SortedList<string, CategoryClass> m_lstActionCategories;

        #endregion

        #region Public Accessors

        /// <summary>
        /// Gets the primary action class.
        /// </summary>
        /// <value>The primary action class.</value>
        public IActionClass PrimaryActionClass
        {
            get { return m_primaryActionClass; }
        }
        /// <summary>
        /// Gets the action keys required.
        /// </summary>
        /// <value>The action keys required.</value>
        public virtual List<string> ActionKeysRequired
        {
            get
            {
                // Always holds exactly one key, the primary class's list key.
                List<string> lst = new List<string>();

                //get the list key
                IActionBasic basic = GetIActionBasicInterface(m_primaryActionClass);
                // Throws before this point if the primary class does not implement IActionBasic.
                string strLstKey = basic.ListKey;

                // An empty list key means the class offers no list action. That is treated as an
                // error here rather than skipped.
                if (strLstKey == String.Empty) {
                    throw new Exception("The action class, " + m_primaryActionClass.GetType().Name + " does not support the list command in the IActionBasic interface.  Internal error.");
                }

                lst.Add(strLstKey);

                return lst;
            }
        }
        /// <summary>
        /// Gets the I action basic interface.
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        public IActionBasic GetIActionBasicInterface(IActionClass actionClass)
        {
            // Throws rather than returning null, so callers always get a usable IActionBasic.
            if (ImplementsIActionBasic(actionClass)) {
                return (IActionBasic)actionClass;
            } else {
                throw new Exception("The action class, " + m_primaryActionClass.GetType().Name + " does not support the IActionBasic interface.  Internal error.");
            }
        }
        /// <summary>
        /// Adds the action class.
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        /// <param name="categoryName">Name of the category.</param>
        public void AddActionClass(IActionClass actionClass, string categoryName)
        {
            // Creates the category on first use, so any name, not only the constants above,
            // becomes a new category.
            SortedList<string, SecurityActionItem> lstActionClass = GetActionClassList(categoryName);

            SecurityActionItem securityItem = new SecurityActionItem(actionClass);

            // If the category already holds a class with the same ActionGroupName, this call does
            // nothing and the first registration wins.
            AddActionClassIfMissing(lstActionClass, securityItem);
        }
        /// <summary>
        /// Without a key type the class's list key on its basic interface is secured, as the
        /// client's directory lists spell out for the same classes.
        /// </summary>
        public void AddActionItemKey(IActionClass actionClass, string categoryName)
        {
            AddActionItemKey(actionClass, categoryName, ActionTypes.ListKey, ActionInterfaceTypes.Basic_Actions);
        }

        /// <summary>
        /// Adds the action item key.
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        /// <param name="categoryName">Name of the category.</param>
        /// <param name="rootKeyActionType">Type of the root key action.</param>
        public void AddActionItemKey(IActionClass actionClass, string categoryName, ActionTypes rootKeyActionType, ActionInterfaceTypes whichInterface)
        {
            SortedList<string, SecurityActionItem> lstActionClass = GetActionClassList(categoryName);

            SecurityActionItem securityItem = new SecurityActionItem(actionClass);
            // The limit is set before insertion. If an unlimited item for the same class is
            // already in the category, this limited one is dropped, and the reverse holds too.
            securityItem.LimitToSingleKey(rootKeyActionType, whichInterface);

            AddActionClassIfMissing(lstActionClass, securityItem);
        }

        private void AddActionClassIfMissing(SortedList<string, SecurityActionItem> lstActionClass, SecurityActionItem securityItem)
        {
            // ActionGroupName is derived from the runtime type name, so two classes whose names
            // format to the same text share one slot.
            string strActionClassName = securityItem.ActionClass.ActionGroupName;

            if (!lstActionClass.ContainsKey(strActionClassName)) {
                lstActionClass.Add(strActionClassName, securityItem);
            }
        }
        /// <summary>
        /// Gets the action class list.
        /// </summary>
        /// <param name="categoryName">Name of the category.</param>
        private SortedList<string, SecurityActionItem> GetActionClassList(string categoryName)
        {
            // Creates the category on demand. A null name throws from ContainsKey.
            if (!CategoryExists(categoryName)) {
                m_lstActionCategories.Add(categoryName, new CategoryClass(categoryName));
            }

            return CategoryActionList(categoryName);
        }
        /// <summary>
        /// Gets the category list.
        /// </summary>
        public IList<string> CategoryList()
        {
            // SortedList.Keys is a read-only view that reflects later additions, in sorted order.
            return m_lstActionCategories.Keys;
        }
        /// <summary>
        /// Gets the category action list.
        /// </summary>
        /// <param name="categoryName">Name of the category.</param>
        public SortedList<string, SecurityActionItem> CategoryActionList(string categoryName)
        {
            // Unlike GetActionClassList, this does not create the category; an unknown name throws
            // KeyNotFoundException. The returned list is live, so adding to it directly bypasses
            // the duplicate check in AddActionClassIfMissing.
            return CategoryItem(categoryName).ActionItemList;
        }
        /// <summary>
        /// Returns the category items GUID
        /// </summary>
        /// <param name="categoryName"></param>
        public Guid CategoryGuid(string categoryName)
        {
            // The GUID stays the same for the life of this group; a newly built group gives the
            // category a new one.
            return CategoryItem(categoryName).CategoryGUID;
        }

        /// <summary>
        /// Gets a value indicating whether this instance has additional action classes.
        /// </summary>
        /// <value>
        /// 	<c>true</c> if this instance has additional action classes; otherwise, <c>false</c>.
        /// </value>
        public bool HasAdditionalActionClasses
        {
            // True when at least one category holds an action class; empty categories do not count.
            get {
                foreach (CategoryClass category in m_lstActionCategories.Values) {
                    if (category.ActionItemList.Count > 0) {
                        return true;
                    }
                }
                return false;
            }
        }


        /// <summary>
        /// Categories the exists.
        /// </summary>
        /// <param name="categoryName">Name of the category.</param>
        public bool CategoryExists(string categoryName)
        {
            // Names are matched with the SortedList's default string comparer.
            return m_lstActionCategories.ContainsKey(categoryName);
        }
        /// <summary>
        /// Category item.
        /// </summary>
        /// <param name="categoryName">Name of the category.</param>
        public CategoryClass CategoryItem(string categoryName)
        {
            // Throws KeyNotFoundException for a name that was never added.
            return m_lstActionCategories[categoryName];
        }
        /// <summary>
        /// Determines whether [is I action basic] [the specified action class].
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        /// <returns>
        /// 	<c>true</c> if [is I action basic] [the specified action class]; otherwise, <c>false</c>.
        /// </returns>
        public bool ImplementsIActionBasic(IActionClass actionClass)
        {
            // False for null, because the is operator never matches null.
            return actionClass is IActionBasic;
        }
        /// <summary>
        /// Interface that specifies if a method is available to work with an action class that is related to an organization.
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        /// <returns>
        /// 	<c>true</c> if [is I action organization association] [the specified action class]; otherwise, <c>false</c>.
        /// </returns>
        public bool ImplementsIActionOrganizationAssociation(IActionClass actionClass)
        {
            return actionClass is IActionOrganizationAssociation;
        }
        /// <summary>
        /// Interface that specifies if a method is available to work with an action class that is related to a profile.
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        /// <returns>
        /// 	<c>true</c> if [is I action profile association] [the specified action class]; otherwise, <c>false</c>.
        /// </returns>
        public bool ImplementsIActionProfileAssociation(IActionClass actionClass)
        {
            return actionClass is IActionProfileAssociation;
        }
        /// <summary>
        /// Interface that specifies if a method is available to work with an action class that is related to a site.
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        /// <returns>
        /// 	<c>true</c> if [is I action site association] [the specified action class]; otherwise, <c>false</c>.
        /// </returns>
        public bool ImplementsIActionSiteAssociation(IActionClass actionClass)
        {
            return actionClass is IActionSiteAssociation;
        }

        /// <summary>
        /// Determines whether [is I action switch association] [the specified action class].
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        /// <returns>
        /// 	<c>true</c> if [is I action switch association] [the specified action class]; otherwise, <c>false</c>.
        /// </returns>
        public bool ImplementsIActionSwitchAssociation(IActionClass actionClass)
        {
            return actionClass is IActionSwitchAssociation;
        }
        /// <summary>
        /// Interface that specifies if a method is available to work with an action class that is related to a work center.
        /// </summary>
        /// <param name="actionClass">The action class.</param>
        /// <returns>
        /// 	<c>true</c> if [is I action work center association] [the specified action class]; otherwise, <c>false</c>.
        /// </returns>
        public bool ImplementsIActionWorkCenterAssociation(IActionClass actionClass)
        {
            return actionClass is IActionWorkCenterAssociation;
        }

        #endregion
    }
}
