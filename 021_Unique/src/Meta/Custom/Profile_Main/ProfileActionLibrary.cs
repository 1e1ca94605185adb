/*
 * Reads and stages a profile's menu and action permissions, which are kept as rows in
 * ProfileMenuAssoc and ProfileActionAssoc. Both fetch paths first insert any missing rows for the
 * profile, then load the saved rows into dictionaries keyed by menu key or action class, and
 * finally overlay the caller's own pending edits from SystemPendingEdit, oldest first. They return
 * the effective values together with per-field flags showing what is pending. Most change paths
 * look up the affected rows and save one pending change per row through RecordLibrary, while
 * ChangeActions updates rows directly and ChangeAction commits at once. Menu, schema and action
 * metadata come from the shared MetadataCache.
 */
using Ionic.Zip;
using System;
using System.Web;
using System.IO;
using Unique.Meta.RecordSystem;
using Unique.Meta.SystemLibrary;
using Unique.Meta.Def;
using Unique.Meta.Collections;
using Unique.Lib.Model.Display;
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Meta.Email;
using Unique.Meta.Cache;
using Unique.Meta.Note;
using System.Linq;
using Unique.Lib.IO;
using Unique.Lib.Model;
using Unique.Lib.Model.Global;
using Unique.Lib.Threads;
using Unique.Lib.Thread;
using Unique.Lib.Email;
using Unique.Lib.Text;
using Unique.Meta.Indexer.Event;
using Unique.Meta.Security;
using Unique.Framework.Security.Model;
using Unique.Framework.Services;
using System.Text;
using System.Net.Http;
using Unique.Lib.DatabaseScripting;
using Unique.Lib.DatabaseScripting.Classes;
using Unique.Utilities;
using System.Net.Http.Headers;
using Unique.Framework.Services.Echosign;
using Unique.Cairs.Model.ImportFile;
using Unique.Muni.Engine.Data.Record.GridData;
using Unique.Meta.UserItem;
using Unique.Meta.Grid;
using Unique.Lib.NPoco.DataAnnotations;
using Unique.Meta.DBSchema;
using Unique.Lib.Model.DatabaseFactory;
using Unique.Meta.Custom.Admin_MetaDataManager;
using System.Security.Cryptography;
using Unique.Cairs.Library;
using Unique.Meta.Custom.Document_Manager;
using CAIRS.ASI;
using Microsoft.SqlServer.Server;
using System.Collections.Concurrent;
using Unique.Meta.Menu;
using Unique.Meta.Action;
using static OfficeOpenXml.ExcelErrorValue;
using Stream = System.IO.Stream;

namespace Unique.Meta.Custom.Profile_Main
{
    /// <summary>
    /// Holds only static members: each query method creates its own CairsSqlServerDB, and the one
    /// static field is the basicActions suffix table.
    /// </summary>
    public class ProfileActionLibrary
    {
        public static List<MenuPermission> QueryAffectedMenus(GivenMenuPack givenMenuPack)
        {
            Sql Query = Sql.Builder
               .Append("");
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            Query.Append("select GUID, ParentKey as MenuKey, Enabled, Visible");
            Query.Append("from ProfileMenuAssoc");
            Query.Append("join SystemMetadataAssociation on MenuKey = ChildKey");
            Query.Append("where ProfileGUID = @0", givenMenuPack.ProfileGUID);
            Query.Append("and GUID in(");
            for (int i = 0; i < givenMenuPack.GivenMenus.Count; i++)
            {
                if (i < givenMenuPack.GivenMenus.Count - 1)
                {
                    Query.Append("@0,", givenMenuPack.GivenMenus[i].GUID);
                }
                else
                {
                    Query.Append("@0)", givenMenuPack.GivenMenus[i].GUID);
                }
            }
            List<MenuPermission> ActionList = CairsSqlServerDB.Fetch<MenuPermission>(Query);
            return ActionList;
        }
        /// <summary>
        /// Rows are inserted before reading so that every menu key from GetCairsMenuKeys has a row
        /// to show. Pending values are read last and laid over the dictionary, so the result
        /// includes this user's staged edits.
        /// </summary>
        public static MenuPermissionsResult FetchMenuPermissions(string profileGUID, UserPrivileges userPriv)
        {

            InsertMissingProfileMenuAssocRecords(profileGUID);

            List<MenuPermission> menuPermissions = QueryMenuPermissions(profileGUID);
            Dictionary<string, MenuPermission> menuPermissionsDict = ConvertMenuPermissionsToDictionary(menuPermissions);

            List<MenuPendingValue> menuPendingValues = FetchMenuPendingValues(profileGUID, userPriv);

            return CreateMenuPermissionResult(menuPendingValues, menuPermissionsDict);
        }
        /// <summary>
        /// Unlike QueryAffectedMenus, this returns every menu row of the profile. Rows whose
        /// MenuKey has no match in SystemMetadataAssociation drop out of the inner join.
        /// </summary>
        private static List<MenuPermission> QueryMenuPermissions(string profileGUID)
        {
            Sql Query = Sql.Builder
               .Append("");
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            Query.Append("select GUID, ParentKey as MenuKey, Enabled, Visible");
            Query.Append("from ProfileMenuAssoc");
            Query.Append("join SystemMetadataAssociation on MenuKey = ChildKey");
            Query.Append("where ProfileGUID = @0", profileGUID);
            List<MenuPermission> MenuPermissions = CairsSqlServerDB.Fetch<MenuPermission>(Query);
            return MenuPermissions;
        }
        /// <summary>
        /// Follows the same order as FetchMenuPermissions: missing action rows are added first, the
        /// saved rows are grouped by action class, and this user's pending action edits are laid
        /// over them last.
        /// </summary>
        public static ActionPermissionResult FetchActionPermissions(string profileGUID, UserPrivileges userPriv)
        {
            InsertMissingProfileActionIfNeeded(profileGUID);

            List<ActionPermission> actionPermissions = QueryActionPermissions(profileGUID);
            Dictionary<string, ActionUIPermission> actionPermissionsDict = ConvertActionPermissionToDictionary(actionPermissions);

            List<ActionPendingValue> actionPendingValues = FetchActionPendingValues(profileGUID, userPriv);

            return CreateActionPermissionResult(actionPendingValues, actionPermissionsDict);

        }
        /// <summary>
        /// Adds to actionHash one entry for each action class named by the schema of the menu's
        /// primary table, as long as the class is in the action cache. A key already present keeps
        /// its first entry, so an action shared by several menus appears once. A schema that is not
        /// in the cache adds nothing.
        /// </summary>
        private static void GetActionsByMenuKey(string menuKey, Dictionary<string, ActionListItem> actionHash)
        {
            ConcurrentDictionary<string, ActionMetadata> ActionCache = MetadataCache.Instance.ActionCache;
            StandardMenuItem Menu = GetMenuByMenuKey(menuKey);
            RootDefinition schema = GetSchemaBySchemaKey(Menu.PrimaryTableSchemaKey);
            if (schema != null)
            {
                // ActionClass holds action names that are looked up in the action cache; names
                // missing from the cache are passed over silently.
                foreach (string action in schema.ActionClass)
                {
                    if(ActionCache.TryGetValue(action, out ActionMetadata actionMetaData))
                    {
                        ActionListItem value = new ActionListItem();
                        value.Caption = actionMetaData.Caption;
                        value.Key = actionMetaData.Key;
                        if(!actionHash.ContainsKey(actionMetaData.Key))
                        {
                            actionHash.Add(actionMetaData.Key, value);

                        }
                    }
                }
            }
        }
        /// <summary>
        /// Returns null when the key is not in the menu cache.
        /// </summary>
        private static StandardMenuItem GetMenuByMenuKey(string menuKey)
        {
            ConcurrentDictionary<string, StandardMenuItem> MenuCache = MetadataCache.Instance.MenuCache;
            if (MenuCache.TryGetValue(menuKey, out StandardMenuItem menu))
            {
                return menu;
            }
            return null;
        }
        /// <summary>
        /// Uses the same lookup as GetMenuByMenuKey, against the schema cache, and returns null
        /// when the key is absent.
        /// </summary>
        private static RootDefinition GetSchemaBySchemaKey(string schemaKey)
        {
            RootDefinition rootDefinition;
            ConcurrentDictionary<string, RootDefinition> SchemaCache = MetadataCache.Instance.SchemaCache;
            if (SchemaCache.TryGetValue(schemaKey, out rootDefinition))
            {
                return rootDefinition;
            }
            return null;
        }
        /// <summary>
        /// Gathers the distinct actions reachable from a menu and returns them in the dictionary's
        /// enumeration order, with no sorting.
        /// </summary>
        public static List<ActionListItem> FilterActionsByMenu(string menuKey)
        {
            Dictionary<string, ActionListItem> actionList = new Dictionary<string, ActionListItem>();
            RecurseActionsByMenu(menuKey, actionList);
            List<ActionListItem> actionListItem = new List<ActionListItem>();
            foreach (KeyValuePair<string, ActionListItem> kvp in actionList)
            {
                actionListItem.Add(kvp.Value);

            }
            return actionListItem;
        }
        /// <summary>
        /// Walks the menu tree depth first. A menu with children contributes only what its children
        /// contribute, and only leaf menus add actions from their own schema. For a menu M with
        /// leaf children A (actions X, Y) and B (actions Y, Z), actionHash ends with X, Y and Z
        /// once each, because GetActionsByMenuKey skips keys already present.
        /// </summary>
        public static void RecurseActionsByMenu(string menuKey, Dictionary<string, ActionListItem> actionHash)
        {

            StandardMenuItem Menu = GetMenuByMenuKey(menuKey);
            if (Menu.ChildMenuList.Count > 0)
            {
                foreach (string childMenuKey in Menu.ChildMenuList)
                {
                    RecurseActionsByMenu(childMenuKey, actionHash);
                }
                return;
            }
            else
            {
                GetActionsByMenuKey(menuKey, actionHash);
                return;
            }
        }
        /// <summary>
        /// Keeps the first row for each MenuKey and ignores later rows with the same key, so the
        /// Add never meets a duplicate.
        /// </summary>
        private static Dictionary<string, MenuPermission> ConvertMenuPermissionsToDictionary(List<MenuPermission> menuPermissions)
        {
            Dictionary<string, MenuPermission> menuPermDict = new Dictionary<string, MenuPermission>();

            foreach (var menuPermission in menuPermissions)
            {
                if (!menuPermDict.ContainsKey(menuPermission.MenuKey))
                {
                    menuPermDict.Add(menuPermission.MenuKey, menuPermission);
                }
            }

            return menuPermDict;
        }
        /// <summary>
        /// Lays pending edits over the saved menu permissions and builds a second dictionary,
        /// pending, that flags which fields of each menu have an edit. Edits arrive oldest first,
        /// so when one field has several edits the newest NewValue wins. JSONData is read as
        /// PendingChangeValues, and only a NewValue of "1" counts as true. The last argument is
        /// true when at least one pending edit exists.
        /// </summary>
        private static MenuPermissionsResult CreateMenuPermissionResult(List<MenuPendingValue> menuPendingValues, Dictionary<string, MenuPermission> menuDictionary)
        {
            Dictionary<string, MenuPermission> pending = new Dictionary<string, MenuPermission>();
            foreach (MenuPendingValue menuPendingValue in menuPendingValues)
            {

                PendingChangeValues values = Newtonsoft.Json.JsonConvert.DeserializeObject<PendingChangeValues>(menuPendingValue.JSONData);

                if (!pending.ContainsKey(menuPendingValue.MenuKey))
                {
                    // This placeholder starts with both flags false. Its MenuKey is not read here,
                    // because the dictionary key identifies the menu.
                    pending.Add(menuPendingValue.MenuKey, new MenuPermission() { MenuKey = "NOT_NEEDED", Enabled = false, Visible = false });
                }

                // A pending edit for a menu with no saved row only sets a flag in pending; nothing
                // is added to menuDictionary.
                if (menuDictionary.TryGetValue(menuPendingValue.MenuKey, out MenuPermission menuPermission))
                {

                    if (menuPendingValue.FieldName == "Enabled")
                    {

                        menuPermission.Enabled = values.NewValue == "1";
                    }
                    if (menuPendingValue.FieldName == "Visible")
                    {
                        menuPermission.Visible = values.NewValue == "1";
                    }
                    // Writes the entry back under the same key, so the overlaid value is what the
                    // result returns.
                    menuDictionary[menuPendingValue.MenuKey] = menuPermission;
                }
                // Marks the edited field as pending whatever its new value is, so an Enabled edit
                // back to 0 is still flagged.
                if (pending.TryGetValue(menuPendingValue.MenuKey, out MenuPermission menuPermission1))
                {
                    if (menuPendingValue.FieldName == "Enabled")
                    {
                        menuPermission1.Enabled = true;
                    }
                    if (menuPendingValue.FieldName == "Visible")
                    {
                        menuPermission1.Visible = true;
                    }
                    pending[menuPendingValue.MenuKey] = menuPermission1;
                }

            }
            return new MenuPermissionsResult(menuDictionary, pending, menuPendingValues.Count > 0);

        }
        /// <summary>
        /// Applies the same overlay as the menu version, keyed by action class. A pending ActionKey
        /// such as "Parcel.UPDATE" splits at the dot into class "Parcel" and key "UPDATE".
        /// Afterwards every action in the cache is copied out and sorted by caption, so the result
        /// also carries the full action list.
        /// </summary>
        private static ActionPermissionResult CreateActionPermissionResult(List<ActionPendingValue> actionPendingValues, Dictionary<string, ActionUIPermission> actionDictionary)
        {
            Dictionary<string, PendingAction> pending = new Dictionary<string, PendingAction>();
            foreach(var actionPendingValue in actionPendingValues)
            {
                string actionClass = actionPendingValue.ActionKey.Split('.')[0];
                string actionKey = actionPendingValue.ActionKey.Split('.')[1];

                PendingChangeValues values = Newtonsoft.Json.JsonConvert.DeserializeObject<PendingChangeValues>(actionPendingValue.JSONData);

                // Only classes that already have saved rows get their values changed; other
                // classes get pending flags alone.
                if (actionDictionary.TryGetValue(actionClass, out ActionUIPermission actionUIPermission))
                {
                    // set action values
                    actionDictionary[actionClass] = SetActionUIPermission(actionUIPermission, values, actionKey);
                   
                }
                // Creates the flags for a class on its first edit, all five false, even when
                // actionDictionary has no entry for that class.
                if(!pending.ContainsKey(actionClass))
                {
                    pending.Add(actionClass, new PendingAction(false,false,false,false,false));
                }
                if(pending.TryGetValue(actionClass, out PendingAction pendingAction))
                {
                    // set pending actions
                    pending[actionClass] = SetPendingAction(pendingAction, values, actionKey);

                }
            }

            List<ActionMetadata> actions = new List<ActionMetadata>();
            ConcurrentDictionary<string, ActionMetadata> actionCache = MetadataCache.Instance.ActionCache;
            foreach (KeyValuePair<string, ActionMetadata> kvp in actionCache)
            {
                actions.Add(kvp.Value);
            }
            // String.CompareTo compares captions using the current culture.
            actions.Sort((x, y) => x.Caption.CompareTo(y.Caption));
            ActionPermissionResult ActionPermissionResult = new ActionPermissionResult(pending, actionDictionary, actionPendingValues.Count > 0, actions);
            return ActionPermissionResult;
        }
        /// <summary>
        /// The split key arrives without its dot, so the "." prefix brings it into the form used by
        /// basicActions: key "UPDATE" matches ".UPDATE". Only the five single-record actions are
        /// handled, and any other key returns the permission unchanged. A NewValue of "1" sets
        /// true, and any other value sets false.
        /// </summary>
        private static ActionUIPermission SetActionUIPermission(ActionUIPermission actionUIPermission, PendingChangeValues pendingChange, string actionKey)
        {
            if ("." + actionKey == ".LIST")
            {
                actionUIPermission.list.Value = pendingChange.NewValue == "1" ? true : false;

            }
            if ("." + actionKey == ".SELECT")
            {
                actionUIPermission.select.Value = pendingChange.NewValue == "1" ? true : false;

            }
            if ("." + actionKey == ".UPDATE")
            {
                actionUIPermission.update.Value = pendingChange.NewValue == "1" ? true : false;

            }
            if ("." + actionKey == ".INSERT")
            {
                actionUIPermission.insert.Value = pendingChange.NewValue == "1" ? true : false;

            }
            if ("." + actionKey == ".DELETE")
            {
                actionUIPermission.delete.Value = pendingChange.NewValue == "1" ? true : false;

            }

            return actionUIPermission;
        }
        /// <summary>
        /// Only the key decides which flag becomes true; the edit's value does not matter for
        /// marking a field as pending.
        /// </summary>
        private static PendingAction SetPendingAction(PendingAction pendingAction, PendingChangeValues pendingChange, string actionKey)
        {
            if ("." + actionKey == ".LIST")
            {
                pendingAction.list = true;
            }
            if ("." + actionKey == ".SELECT")
            {
                pendingAction.select = true;
            }
            if ("." + actionKey == ".UPDATE")
            {
                pendingAction.update = true;
            }
            if ("." + actionKey == ".INSERT")
            {
                pendingAction.insert = true;
            }
            if ("." + actionKey == ".DELETE")
            {
                pendingAction.delete = true;
            }
            return pendingAction;
        }
        /// <summary>
        /// Groups the per-suffix rows from QueryActionPermissions by action class. The first row of
        /// a class creates an ActionUIPermission whose eight slots start from a default ActionValue
        /// with an empty GUID and false, and whose caption is empty. Each row then replaces the
        /// slot named by its ActionKey with the row's GUID and Enabled value. ActionKey here is the
        /// literal suffix with its dot, such as ".DELETE".
        /// </summary>
        private static Dictionary<string, ActionUIPermission> ConvertActionPermissionToDictionary(List<ActionPermission> actionPermissions)
        {
            Dictionary<string, ActionUIPermission> actionPermDict = new Dictionary<string, ActionUIPermission>();
            
            ConcurrentDictionary<string, ActionMetadata> actionCache = MetadataCache.Instance.ActionCache;
            foreach (ActionPermission actionPermission in actionPermissions)
            {
                
                if(!actionPermDict.ContainsKey(actionPermission.ActionClass))
                {
                    ActionValue val = new ActionValue(string.Empty, false);
                    actionPermDict.Add(actionPermission.ActionClass, new ActionUIPermission(val,val,val,val,val,val,val,val,string.Empty));
                }
                if(actionPermDict.TryGetValue(actionPermission.ActionClass, out ActionUIPermission actionUIPermission))
                {

                    if (actionPermission.ActionKey == ".DELETE")
                    {
                        actionUIPermission.delete = new ActionValue(actionPermission.GUID.ToString(), actionPermission.Enabled);
                    }
                    if (actionPermission.ActionKey == ".INSERT")
                    {
                        actionUIPermission.insert = new ActionValue(actionPermission.GUID.ToString(), actionPermission.Enabled);
                    }
                    if (actionPermission.ActionKey == ".SELECT")
                    {
                        actionUIPermission.select = new ActionValue(actionPermission.GUID.ToString(), actionPermission.Enabled);
                    }
                    if (actionPermission.ActionKey == ".UPDATE")
                    {
                        actionUIPermission.update = new ActionValue(actionPermission.GUID.ToString(), actionPermission.Enabled);
                    }
                    if (actionPermission.ActionKey == ".LIST")
                    {
                        actionUIPermission.list = new ActionValue(actionPermission.GUID.ToString(), actionPermission.Enabled);
                    }
                    if (actionPermission.ActionKey == ".BULKDELETE")
                    {
                        actionUIPermission.bulkDelete = new ActionValue(actionPermission.GUID.ToString(), actionPermission.Enabled);
                    }
                    if (actionPermission.ActionKey == ".BULKINSERT")
                    {
                        actionUIPermission.bulkInsert = new ActionValue(actionPermission.GUID.ToString(), actionPermission.Enabled);
                    }
                    if (actionPermission.ActionKey == ".BULKUPDATE")
                    {
                        actionUIPermission.bulkUpdate = new ActionValue(actionPermission.GUID.ToString(), actionPermission.Enabled);
                    }
                    // The caption is filled in only when the class is found in the action cache;
                    // otherwise it stays empty.
                    if (actionCache.TryGetValue(actionPermission.ActionClass, out ActionMetadata actionMetadata))
                    {
                        actionUIPermission.caption = actionMetadata.Caption;
                    }
                    actionPermDict[actionPermission.ActionClass] = actionUIPermission;
                }

                
            }
            return actionPermDict;
        }
        /// <summary>
        /// Holds the suffixes of the eight standard action keys, each with its leading dot. The
        /// query builders use them to split a stored key such as "Parcel.INSERT" into class
        /// "Parcel" and suffix ".INSERT".
        /// </summary>
        public static string[] basicActions = new string[] { ".INSERT", ".LIST", ".SELECT", ".DELETE", ".UPDATE", ".BULKINSERT", ".BULKDELETE", ".BULKUPDATE" };
        /// <summary>
        /// Builds one select per suffix and joins them with union, so each of the profile's rows
        /// whose ActionKey ends in a basic suffix comes back split into class and suffix. Keys
        /// containing "attachment" are left out. Head trims the suffix length from the end: for
        /// "Parcel.UPDATE" (13 characters) and ".UPDATE" (7) it keeps the first 6 characters,
        /// "Parcel". Tail returns the suffix itself as ActionKey.
        /// </summary>
        private static List<ActionPermission> QueryActionPermissions(string profileGUID)
        {
            Sql Query = Sql.Builder
               .Append("");
            for (int i = 0; i < basicActions.Length; i++)
            {
                string Head = "substring(ActionKey, 1, len(ActionKey) - len('" + basicActions[i] + "')) as ActionClass";
                string Tail = "'" + basicActions[i] + "' as ActionKey";
                string BaseAction = "%" + basicActions[i];
                string BlackList = "%attachment%";


                // Every part except the last is followed by union, and the last part ends the
                // statement.
                if (i < basicActions.Length - 1)
                {
                    Query.Append("select GUID, " + Head + ", " + Tail + ", Enabled");
                    Query.Append("from ProfileActionAssoc");
                    Query.Append("where ProfileGUID = @0 and ActionKey like @1 and ActionKey not like @2", profileGUID, BaseAction, BlackList);
                    Query.Append("union");
                }
                else
                {
                    Query.Append("select GUID, " + Head + ", " + Tail + ", Enabled");
                    Query.Append("from ProfileActionAssoc");
                    Query.Append("where ProfileGUID = @0 and ActionKey like @1 and ActionKey not like @2", profileGUID, BaseAction, BlackList);

                }

            }
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            List<ActionPermission> ActionList = CairsSqlServerDB.Fetch<ActionPermission>(Query);
            return ActionList;
        }
        /// <summary>
        /// Runs the same union as QueryActionPermissions, narrowed to one class. The trimmed class
        /// must match the pack's ActionClass under LIKE, so % or _ in that value act as wildcards.
        /// </summary>
        private static List<ActionPermission> QueryActionClass(ActionClassPack actionClassPack)
        {
            Sql Query = Sql.Builder
               .Append("");
            for (int i = 0; i < basicActions.Length; i++)
            {
                string Head = "substring(ActionKey, 1, len(ActionKey) - len('" + basicActions[i] + "'))";
                string Tail = "'" + basicActions[i] + "' as ActionKey";
                string BaseAction = "%" + basicActions[i];
                string BlackList = "%attachment%";
                if (i < basicActions.Length - 1)
                {
                    Query.Append("select GUID, " + Head + " as ActionClass, " + Tail + ", Enabled");
                    Query.Append("from ProfileActionAssoc");
                    Query.Append("where ProfileGUID = @0 and ActionKey like @1 and ActionKey not like @2 and " + Head + " like @3", actionClassPack.ProfileGUID, BaseAction, BlackList, actionClassPack.ActionClass);
                    Query.Append("union");
                }
                else
                {
                    Query.Append("select GUID, " + Head + " as ActionClass, " + Tail + ", Enabled");
                    Query.Append("from ProfileActionAssoc");
                    Query.Append("where ProfileGUID = @0 and ActionKey like @1 and ActionKey not like @2 and " + Head + " like @3", actionClassPack.ProfileGUID, BaseAction, BlackList, actionClassPack.ActionClass);

                }

            }
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            List<ActionPermission> ActionList = CairsSqlServerDB.Fetch<ActionPermission>(Query);
            return ActionList;
        }
        /// <summary>
        /// Returns one profile's rows for a single action key across a list of classes. The pack's
        /// ActionKey is matched at the end of the stored key, and SUBSTRING removes its length plus
        /// one character for the dot. With "UPDATE" (6 characters), "Parcel.UPDATE" loses 7
        /// characters and leaves "Parcel", which must be in ActionClassList. The list loop closes
        /// the parenthesis after the last class.
        /// </summary>
        private static List<ActionKeyBulk> QueryActionKeyBulk(ActionKeyPack actionKeyPack)
        {
            string BlackList = "%attachment%";
            Sql Query = Sql.Builder
               .Append("");
            Query.Append("select GUID, ActionKey, Enabled");
            Query.Append("from ProfileActionAssoc");
            Query.Append("where ProfileGUID = @0", actionKeyPack.ProfileGUID);
            Query.Append("and ActionKey not like @0", BlackList);
            Query.Append("and ActionKey like @0", "%" + actionKeyPack.ActionKey);
            Query.Append(string.Format("and SUBSTRING({0}, 1, len({1}) - {2}) in (", "ActionKey", "ActionKey", actionKeyPack.ActionKey.Length + 1));
            for (int i = 0; i < actionKeyPack.ActionClassList.Count; i++)
            {
                if (i < actionKeyPack.ActionClassList.Count - 1)
                {
                    Query.Append("@0,", actionKeyPack.ActionClassList[i]);
                }
                else
                {
                    Query.Append("@0)", actionKeyPack.ActionClassList[i]);
                }
            }
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            List<ActionKeyBulk> actionKeyBulk = CairsSqlServerDB.Fetch<ActionKeyBulk>(Query);
            return actionKeyBulk;
        }
        /// <summary>
        /// Lists the child keys of SystemMetadataAssociation rows whose parent and child categories
        /// are both 2. InsertMissingProfileMenuAssocRecords gives the profile one row for each of
        /// these keys.
        /// </summary>
        private static List<string> GetCairsMenuKeys()
        {
            Sql Query = Sql.Builder
               .Append("");
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            Query.Append("select ChildKey");
            Query.Append("from SystemMetadataAssociation");
            Query.Append("where ParentCategory = @0 and ChildCategory = @0", (byte)2);
            List<string> menuKeys = CairsSqlServerDB.Fetch<string>(Query);
            return menuKeys;
        }

        /// <summary>
        /// Adds a ProfileActionAssoc row for every key of every cached action that the profile
        /// lacks. All eight keys of each action go into a scratch table, one insert per action. A
        /// single insert then copies in each key that is neither empty nor already stored for the
        /// profile, with Enabled and Visible set to 0. Null keys are skipped as well, because null
        /// != '' is never true in SQL.
        /// </summary>
        private static void InsertMissingProfileActionIfNeeded(string profileGUID)
        {

            ConcurrentDictionary<string, ActionMetadata> actionCache = MetadataCache.Instance.ActionCache;
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            // The "N" format gives 32 hex digits with no hyphens, so the name works as an unquoted
            // table identifier.
            string tempTable = "actiontemp_" + Guid.NewGuid().ToString("N");
            Sql createTable = Sql.Builder
            .Append("");
            // Each call creates its own table. The drop at the end removes it even if a later
            // statement fails.
            createTable.Append("create table " + tempTable + "(Action varchar(max))");
            CairsSqlServerDB.Execute(createTable);

            try
            {
            foreach (KeyValuePair<string, ActionMetadata> kvp in actionCache)
            {
                Sql insertTable = Sql.Builder
               .Append("");
                insertTable.Append("insert into " + tempTable + " (Action)");
                // The eight keys go in as one multi-row values list; empty keys are inserted here
                // and filtered out by the copy below.
                insertTable.Append("values (@0), (@1), (@2), (@3), (@4), (@5), (@6), (@7)",
                    kvp.Value.ListKey,
                    kvp.Value.SelectKey,
                    kvp.Value.InsertKey,
                    kvp.Value.DeleteKey,
                    kvp.Value.UpdateKey,
                    kvp.Value.UpdateBulkKey,
                    kvp.Value.DeleteBulkKey,
                    kvp.Value.InsertBulkKey
                    );
                CairsSqlServerDB.Execute(insertTable);
            }

            Sql Query = Sql.Builder
              .Append("");


            // New rows start with Enabled 0 and Visible 0, so missing actions appear as off until
            // someone changes them.
            Query.Append("insert into ProfileActionAssoc(ProfileGUID, ActionKey, Enabled, Visible)");
            Query.Append("select @0, Action, @1, @2", profileGUID, 0, 0);
            Query.Append("from " + tempTable);
            Query.Append("where action != '' and action not in (");
            Query.Append("select ActionKey");
            Query.Append("from ProfileActionAssoc");
            Query.Append("where ProfileGUID = @0)",profileGUID);

            CairsSqlServerDB.Execute(Query);

            }
            finally
            {
            Sql dropTable = Sql.Builder
                .Append("drop table " + tempTable);
            CairsSqlServerDB.Execute(dropTable);
            }
        }
        private static int FindMenuCount(string profileGUID)
        {
            Sql Query = Sql.Builder
               .Append("");
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            Query.Append("select count(*) from ProfileMenuAssoc where ProfileGUID = @0", profileGUID);
            int Count = CairsSqlServerDB.Single<int>(Query);
            return Count;
        }
        /// <summary>
        /// Compares only the row count with the number of menu keys, and inserts nothing when they
        /// are equal. Otherwise it builds one batch with an IF NOT EXISTS guard per key. Existing
        /// rows stay as they are, and each missing key gets a row with SystemID 0 and Enabled and
        /// Visible 0.
        /// </summary>
        private static void InsertMissingProfileMenuAssocRecords(string profileGUID)
        {
            List<string> menuKeys = GetCairsMenuKeys();
            int knownCount = FindMenuCount(profileGUID);

            if (knownCount != menuKeys.Count)
            {


                Sql Query = Sql.Builder
               .Append("");
                CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();

                Query.Append(" BEGIN ");

                for (int i = 0; i < menuKeys.Count; i++)
                {
                    // @0 and @1 are this Append's own arguments: the profile and the current menu
                    // key.
                    Query.Append(" IF NOT EXISTS (SELECT ProfileGUID, MenuKey FROM ProfileMenuAssoc WHERE ProfileGUID = @0 AND MenuKey = @1) ", profileGUID, menuKeys[i]);
                    Query.Append(" BEGIN ");

                    Query.Append("insert into ProfileMenuAssoc(ProfileGUID, SystemID, MenuKey, Enabled, Visible)");
                    Query.Append("Values(@0, @1, @2, @3, @4)", profileGUID, 0, menuKeys[i], 0, 0);

                    Query.Append(" END ");
                }

                Query.Append(" END ");
                DatabaseCalls.ExecuteSimpleQuery(Query);
            }

        }
        /// <summary>
        /// Returns this user's pending edits on the profile's menu rows, each with the menu's
        /// parent key as MenuKey. Edits are joined to ProfileMenuAssoc through the record reference
        /// GUID and sorted oldest first. CreateMenuPermissionResult relies on this order to apply
        /// the newest edit of a field last.
        /// </summary>
        private static List<MenuPendingValue> FetchMenuPendingValues(string profileGUID, UserPrivileges userPriv)
        {
            Sql Query = Sql.Builder
               .Append("");
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            Query.Append("select FieldName, JSONData, ParentKey as MenuKey");
            Query.Append("from SystemPendingEdit spe");
            Query.Append("join SystemRecordReference srf on SystemRecordReferenceGUID = srf.GUID");
            Query.Append("join ProfileMenuAssoc pma on SystemRecordReferenceGUID = pma.GUID");
            Query.Append("join SystemMetadataAssociation on MenuKey = ChildKey");
            Query.Append("where spe.UserGUID = @0", userPriv.UserGUID);
            Query.Append("and RootGUID = @0", profileGUID);
            Query.Append("and SchemaKey = @0", "ProfileMenuAssoc");
            Query.Append("order by LastModifiedDateTime asc");
            List<MenuPendingValue> MenuPendingValues = CairsSqlServerDB.Fetch<MenuPendingValue>(Query);
            return MenuPendingValues;
        }
        /// <summary>
        /// Works like FetchMenuPendingValues for action rows. The stored ActionKey comes back
        /// whole, with class and suffix joined by a dot, ready for the split in
        /// CreateActionPermissionResult.
        /// </summary>
        private static List<ActionPendingValue> FetchActionPendingValues(string profileGUID, UserPrivileges userPriv)
        {
            Sql Query = Sql.Builder
               .Append("");
            CairsSqlServerDB CairsSqlServerDB = new CairsSqlServerDB();
            Query.Append("select FieldName, JSONData, ActionKey");
            Query.Append("from SystemPendingEdit spe");
            Query.Append("join SystemRecordReference srf on SystemRecordReferenceGUID = srf.GUID");
            Query.Append("join ProfileActionAssoc paa on SystemRecordReferenceGUID = paa.GUID");
            Query.Append("where spe.UserGUID = @0",userPriv.UserGUID);
            Query.Append("and RootGUID = @0", profileGUID);
            Query.Append("and SchemaKey = @0", "ProfileActionAssoc");
            Query.Append("order by LastModifiedDateTime asc");
            List<ActionPendingValue> ActionPendingValues = CairsSqlServerDB.Fetch<ActionPendingValue>(Query);
            return ActionPendingValues;
        }
        /// <summary>
        /// Stages one pending Enabled change, without committing it, for each basic action row of
        /// the class. The record key is "ProfileActionAssoc-" followed by the encoded GUID, the
        /// same form ChangeActionKey and ChangeAction use.
        /// </summary>
        public static void ChangeActionClass(ActionClassPack actionClassPack, UserPrivileges userPriv)
        {
            List<ActionPermission> oldActionPermissionList = QueryActionClass(actionClassPack);
            foreach (ActionPermission actionPermission in oldActionPermissionList)
            {
                MetaChange change = new MetaChange();
                string encodedID = BaseRecord.GetEncodedId(actionPermission.GUID.ToString());
                change.FieldName = "Enabled";
                change.NewValue = actionClassPack.NewValue;
                // Convert.ToInt32 turns the stored bool into 1 or 0, so the old value is recorded
                // as "1" or "0".
                change.OldValue = Convert.ToInt32(actionPermission.Enabled).ToString();
                change.RecordGUID = actionPermission.GUID;
                change.RootGUID = actionClassPack.ProfileGUID;
                change.RecordType = "ProfileActionAssoc";
                change.RecordKey = "ProfileActionAssoc" + "-" + encodedID;
                RecordLibrary.SavePendingChange(change, userPriv);
            }
        }
        /// <summary>
        /// Stages changes the same way as ChangeActionClass, but over the rows of one action key
        /// for each class in the pack's list.
        /// </summary>
        public static void ChangeActionKey(ActionKeyPack actionKeyPack, UserPrivileges userPriv)
        {
            List<ActionKeyBulk> oldActionKeyBulkList = QueryActionKeyBulk(actionKeyPack);
            foreach (ActionKeyBulk actionKeyBulk in oldActionKeyBulkList)
            {
                MetaChange change = new MetaChange();
                string encodedID = BaseRecord.GetEncodedId(actionKeyBulk.GUID.ToString());
                change.FieldName = "Enabled";
                change.NewValue = actionKeyPack.NewValue;
                change.OldValue = Convert.ToInt32(actionKeyBulk.Enabled).ToString();
                change.RecordGUID = actionKeyBulk.GUID;
                change.RootGUID = actionKeyPack.ProfileGUID;
                change.RecordType = "ProfileActionAssoc";
                change.RecordKey = "ProfileActionAssoc" + "-" + encodedID;
                RecordLibrary.SavePendingChange(change, userPriv);
            }
        }
        /// <summary>
        /// Writes the new value straight to ProfileActionAssoc instead of staging it. An empty list
        /// does nothing. A caller without .UPDATE permission on ProfileActionAssoc gets a failure
        /// audit entry and no change.
        /// </summary>
        public static void ChangeActions(List<ActionPack> actionPacks, UserPrivileges userPriv)
        {
            if (actionPacks.Count > 0)
            {
                if (!RecordLibrary.UserHasPermissionToPerformAction(userPriv, "ProfileActionAssoc", ".UPDATE"))
                {
                    RecordLibrary.LogFailureAudit(userPriv, "ProfileActionAssoc", ".UPDATE");
                    return;
                }
                Sql Query = Sql.Builder
              .Append("");
                Query.Append("update ProfileActionAssoc");
                // Every listed row receives the first pack's NewValue; later packs supply only
                // their GUIDs.
                Query.Append("set Enabled = @0", actionPacks[0].NewValue);
                Query.Append("where GUID in (");
                for (int i = 0; i < actionPacks.Count; i++)
                {
                    if (i < actionPacks.Count - 1)
                    {
                        Query.Append("@0,", actionPacks[i].GUID);
                    }
                    else
                    {
                        Query.Append("@0)", actionPacks[i].GUID);
                    }
                }
                DatabaseCalls.ExecuteQuery(Query);

                // The success audit is written only after the update has run, and it receives the
                // full list of packs.
                RecordLibrary.LogSuccessAuditProfileActions(userPriv, "ProfileActionAssoc", actionPacks);
            }

        }
        /// <summary>
        /// Builds a parenthesised list of quoted GUIDs for an SQL in clause: packs with GUIDs a and
        /// b give "('a', 'b')".
        /// </summary>
        public static string BuildActionParams(List<ActionPack> actionPacks)
        {
            StringBuilder whereInList = new StringBuilder("(");
            for (int i = 0; i < actionPacks.Count; i++)
            {
                if (i == actionPacks.Count - 1)
                {
                    whereInList.Append("'" + actionPacks[i].GUID + "')");
                }
                else
                {
                    whereInList.Append("'" + actionPacks[i].GUID + "', ");
                }
            }
            return whereInList.ToString();
        }
        /// <summary>
        /// Stages one Enabled change for a single action row and then calls
        /// CommitPendingRecordEdits for the user, so this change is committed at once, unlike the
        /// other change methods. Guid.Parse throws FormatException if either GUID string is not
        /// valid.
        /// </summary>
        public static void ChangeAction(ActionPack actionPack, UserPrivileges userPriv)
        {
            MetaChange change = new MetaChange();
            string encodedID = BaseRecord.GetEncodedId(actionPack.GUID);
            change.FieldName = "Enabled";
            change.NewValue = actionPack.NewValue;
            change.OldValue = actionPack.OldValue;
            change.RecordGUID = Guid.Parse(actionPack.GUID);
            change.RootGUID = Guid.Parse(actionPack.ProfileGUID);
            change.RecordType = "ProfileActionAssoc";
            change.RecordKey = "ProfileActionAssoc" + "-" + encodedID;
            RecordLibrary.SavePendingChange(change, userPriv);
            RecordLibrary.CommitPendingRecordEdits(userPriv);
        }

        /// <summary>
        /// The staged Enabled and Visible edits for each affected menu row are deleted.
        /// </summary>
        public static void UndoMenusEnable(GivenMenuPack givenMenuPack, UserPrivileges userPriv)
        {
            // Reuses one recordInfo and changes only FieldName between calls, so both deletions
            // target the same record and schema.
            List<MenuPermission> oldMenuPermissionList = QueryAffectedMenus(givenMenuPack);
            foreach (MenuPermission menuPermission in oldMenuPermissionList)
            {
                MetaChange change = new MetaChange();
                string encodedID = BaseRecord.GetEncodedId(menuPermission.GUID.ToString());
                PendingRecordInfo recordInfo = new PendingRecordInfo();
                recordInfo.FieldName = "Enabled";
                recordInfo.RecordGuid = menuPermission.GUID.ToString();
                recordInfo.SchemaKey = "ProfileMenuAssoc";
                SingleRecordEdit.DeleteSinglePendingEdit(recordInfo, userPriv.UserGUID);
                recordInfo.FieldName = "Visible";
                SingleRecordEdit.DeleteSinglePendingEdit(recordInfo, userPriv.UserGUID);
            }
            return;
        }

        /// <summary>
        /// Stages two pending changes for each affected menu row, Enabled and Visible, both
        /// carrying the pack's NewValue and each holding the row's current value as "0" or "1".
        /// Before saving, it updates the caller's in-memory privileges for the matching profile,
        /// setting each given menu's Enabled and Visible to true exactly when NewValue is "1", and
        /// pushes them into the user cache. Because this sits inside the row loop, it runs once per
        /// affected row and not at all when no row matches.
        /// </summary>
        public static void ChangeMenusEnable(GivenMenuPack givenMenuPack, UserPrivileges userPriv)
        {
            List<MenuPermission> oldMenuPermissionList = QueryAffectedMenus(givenMenuPack);
            foreach (MenuPermission menuPermission in oldMenuPermissionList)
            {
                MetaChange enabledChange = CreateBaseMenuChange(givenMenuPack, menuPermission);
                enabledChange.FieldName = "Enabled";
                enabledChange.OldValue = Convert.ToInt32(menuPermission.Enabled).ToString();
                enabledChange.OldRawValue = Convert.ToInt32(menuPermission.Enabled).ToString();

                MetaChange visibleChange = CreateBaseMenuChange(givenMenuPack, menuPermission);
                visibleChange.FieldName = "Visible";
                visibleChange.OldValue = Convert.ToInt32(menuPermission.Visible).ToString();
                visibleChange.OldRawValue = Convert.ToInt32(menuPermission.Visible).ToString();

                foreach (ProfilePrivileges profileRecord in userPriv.ProfileAssoc)
                {
                    if (profileRecord.ProfileGUID.ToString() == givenMenuPack.ProfileGUID)
                    {
                        foreach (GivenMenu givenMenu in givenMenuPack.GivenMenus)
                        {
                            if (profileRecord.MenuKeyList.TryGetValue(givenMenu.MenuKey.ToUpper(), out ResourcePermission resourcePermission))
                            {
                                resourcePermission.Enabled = givenMenuPack.NewValue == "1" ? true : false;
                                // Visible follows Enabled here, matching the single NewValue that
                                // both staged changes carry.
                                resourcePermission.Visible = resourcePermission.Enabled;
                                profileRecord.MenuKeyList.Remove(givenMenu.MenuKey);
                                profileRecord.MenuKeyList.Add(givenMenu.MenuKey, resourcePermission);
                            }
                        }
                    }
                }
                MetadataCache.Instance.UpdateUserCache(userPriv);
                RecordLibrary.SavePendingChange(enabledChange, userPriv);
                RecordLibrary.SavePendingChange(visibleChange, userPriv);
            }
        }
        /// <summary>
        /// Fills the fields both menu changes share: the new value, the record GUID, the profile as
        /// root and the record key "ProfileMenuAssoc-" plus the encoded GUID. The caller sets
        /// FieldName and the old values.
        /// </summary>
        public static MetaChange CreateBaseMenuChange(GivenMenuPack givenMenuPack, MenuPermission menuPermission)
        {
            MetaChange change = new MetaChange();
            string encodedID = BaseRecord.GetEncodedId(menuPermission.GUID.ToString());
            change.NewValue = givenMenuPack.NewValue;
            change.NewRawValue = givenMenuPack.NewValue;
            change.RecordGUID = menuPermission.GUID;
            change.RootGUID = Guid.Parse(givenMenuPack.ProfileGUID);
            change.RecordType = "ProfileMenuAssoc";
            change.RecordKey = "ProfileMenuAssoc" + "-" + encodedID;
            return change;
        }
    }
}
