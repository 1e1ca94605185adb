using System.Collections;

using Unique.Utilities;
using Unique.CoreBase.ActionBase;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.DTO.Table.Template411SiteAssoc;
using Unique.DTO.Table.Template411;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Provides action information for classes that use the IActionBasic interface.
    /// </summary>
    /// <see cref="IActionClass"/>
    public class Interface411 : IActionClass, IActionBasic, IActionSiteAssociation
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "Interface411";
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

        #region Sub table association

        /// <summary>Name of the selectSiteAssoc action.</summary>
        public const string SelectSiteAssoc = ClassName + ".SelectSiteAssoc";
        /// <summary>Name of the updateSiteAssoc action.</summary>
        public const string UpdateSiteAssoc = ClassName + ".UpdateSiteAssoc";

        /// <summary>
        /// Backing field for SiteAssociationSchema. It is null until the property is first read.
        /// </summary>
        private IClsSiteAssociationSchema m_schSiteAssoc = null;

        /// <summary>
        /// Schema for the site association sub-table. It is created on the first read and the same
        /// instance is returned on every later read of this object. Each Interface411 instance
        /// creates its own.
        /// </summary>
        public IClsSiteAssociationSchema SiteAssociationSchema
        {
            get
            {
                // The schema is created only while the field is still null, so later reads reuse
                // the first instance instead of creating a new one.
                if (m_schSiteAssoc == null) m_schSiteAssoc = new Unique.DTO.Table.Template411SiteAssoc.SchemaName();
                return m_schSiteAssoc;
            }
        }

        /// <summary>
        /// Site association action names required by IActionSiteAssociation. Their suffixes use
        /// mixed case ("SelectSiteAssoc"), unlike the upper-case standard names, so they must be
        /// matched with exactly this casing.
        /// </summary>
        public string SelectSiteAssociationKey => SelectSiteAssoc;

        public string UpdateSiteAssociationKey => UpdateSiteAssoc;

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
            // Each call builds a new table, so a caller can change the result without affecting
            // the results of other calls.
            Hashtable hstActions = new Hashtable();

            // Adds the standard actions named by the Key properties above, such as
            // "Interface411.INSERT" and "Interface411.LIST", and passes includeSubActions along
            // unchanged.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // The site association actions are added whether or not sub-actions are requested, so
            // "Interface411.SelectSiteAssoc" and "Interface411.UpdateSiteAssoc" are present even
            // when includeSubActions is false.
            AddAssoc.AddSiteAssocActionsToHashTable(hstActions, this);

            // Both sub-actions are tied to the Facade, DAO and Model layers. LoadSiteAssoc is
            // built from List and becomes "Interface411.LIST.LOADSITEASSOC". CreateInterface
            // becomes "Interface411.UPDATE.CREATEINTERFACE".
            if (includeSubActions)
            {
                // Add in any sub-actions here
                AddBasic.AddActionToHashTable(hstActions, LoadSiteAssoc, Execute.Facade, Execute.DAO, Execute.Model);
                AddBasic.AddActionToHashTable(hstActions, CreateInterface, Execute.Facade, Execute.DAO, Execute.Model);
            }
            return hstActions;
        }

        #endregion

        #region Additional sub tables

        /// <summary>Sub-action for a drop down list or drop down display.</summary>
        public const string LoadSiteAssoc = Interface411.List + ".LOADSITEASSOC";
        /// <summary>Name of the create interface action.</summary>
        public const string CreateInterface = ClassName + ".UPDATE.CREATEINTERFACE";

        #endregion
    }

    /// <summary>
    /// Action names for Interface411ColumnMapping. Only the six standard actions are registered
    /// here. There are no site association actions and no sub-actions. The names are const, so
    /// their values are compiled into every assembly that uses them, and changing a name requires
    /// rebuilding those callers.
    /// </summary>
    public class Interface411ColumnMapping : IActionClass, IActionBasic
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "Interface411ColumnMapping";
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
            Hashtable hstActions = new Hashtable();

            // Registers the standard actions, for example "Interface411ColumnMapping.UPDATE".
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // This branch is empty, so includeSubActions only affects what
            // AddBasicActionsToHashTable does with it.
            if (includeSubActions)
            {
                // Add in any sub-actions here
            }
            return hstActions;
        }

        #endregion
    }

    /// <summary>
    /// Only the insert and insert-begin names exist here: "Interface411SiteAssoc.INSERT" and
    /// "Interface411SiteAssoc.INSERT.BEGIN". The delete, list, select and update keys return null
    /// instead of a name.
    /// </summary>
    public class Interface411SiteAssoc : IActionClass, IActionBasic
    {
        #region Properties

        /// <summary>Class name.</summary>
        public const string ClassName = "Interface411SiteAssoc";
        /// <summary>Name of the insert action.</summary>
        public const string Insert = ClassName + ".INSERT";
        /// <summary>Name of the insert begin action.</summary>
        public const string InsertBegin = ClassName + ".INSERT.BEGIN";

        /// <summary>
        /// Name of the delete action.
        /// </summary>
        public string DeleteKey => null;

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
        public string ListKey => null;

        /// <summary>
        /// Name of the select action.
        /// </summary>
        public string SelectKey => null;

        /// <summary>
        /// Name of the update action.
        /// </summary>
        public string UpdateKey => null;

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
            Hashtable hstActions = new Hashtable();

            // Receives this object with four null keys and two named ones.
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // No sub-actions are defined, so the result is the same whether the flag is true or
            // false, apart from what AddBasicActionsToHashTable does with it.
            if (includeSubActions)
            {
                // Add in any sub-actions here
            }
            return hstActions;
        }

        #endregion
    }
}
