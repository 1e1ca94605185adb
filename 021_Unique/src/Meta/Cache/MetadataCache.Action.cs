using System;
using System.Collections.Concurrent;
using Unique.CoreBase.Root;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Meta.Action;
using Unique.Meta.Def;
using Unique.Meta.Menu;
using Unique.Utilities.BaseClass;

namespace Unique.Meta.Cache
{
    /// <summary>
    /// The actions (category Action) and menus (category Menu) of the cache by key, read from
    /// SystemMetadataMain the first time they are asked for; and the session's copy of the signed-in
    /// user's privileges.
    /// </summary>
    public partial class MetadataCache
    {
        private ConcurrentDictionary<string, ActionMetadata> m_actionCache;
        private ConcurrentDictionary<string, StandardMenuItem> m_menuCache;

        public ConcurrentDictionary<string, ActionMetadata> ActionCache
        {
            get
            {
                lock (s_lock)
                {
                    if (m_actionCache == null)
                        m_actionCache = LoadItems<ActionMetadata>(SystemMetadataCategory.Action);
                    return m_actionCache;
                }
            }
        }

        public ConcurrentDictionary<string, StandardMenuItem> MenuCache
        {
            get
            {
                lock (s_lock)
                {
                    if (m_menuCache == null)
                        m_menuCache = LoadItems<StandardMenuItem>(SystemMetadataCategory.Menu);
                    return m_menuCache;
                }
            }
        }

        /// <summary>
        /// Puts the privileges in the session in place of the copy held there ("CUtilSession", which
        /// UserCache.CurrentUser reads) when that copy is of the same user.
        /// </summary>
        public void UpdateUserCache(UserPrivileges userPrivs)
        {
            IMemoryCache session = CoreManager.Value.Memory.Session;
            object cached = null;
            if (session.TryGetValue("CUtilSession", ref cached) && cached is UserPrivileges current && current.UserGUID == userPrivs.UserGUID)
                session["CUtilSession"] = userPrivs;
        }

        private static ConcurrentDictionary<string, T> LoadItems<T>(SystemMetadataCategory category) where T : BaseMetaData
        {
            var items = new ConcurrentDictionary<string, T>(StringComparer.OrdinalIgnoreCase);
            foreach (SystemMetadataMain item in CairsSqlServerDB.Record<SystemMetadataMain>.FetchSimple("WHERE MetadataCategory = @0", (byte)category))
            {
                if (string.IsNullOrEmpty(item.JSONStandard))
                    continue;
                T metadata = Util.Builder.DeserializeObject<T>(item.JSONStandard);
                items[string.IsNullOrEmpty(metadata.Key) ? item.MetadataKey : metadata.Key] = metadata;
            }
            return items;
        }
    }
}
