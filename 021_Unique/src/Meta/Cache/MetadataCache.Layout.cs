using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using Unique.Meta.Def;
using Unique.Meta.Record;
using Unique.Meta.SystemLibrary;

namespace Unique.Meta.Cache
{
    /// <summary>
    /// The web layouts of the cache (category CairsWebLayout), by table: read from the database
    /// the first time a table's layouts are asked for.
    /// </summary>
    public partial class MetadataCache
    {
        private readonly ConcurrentDictionary<string, List<CairsWebLayout>> m_webLayoutCache =
            new ConcurrentDictionary<string, List<CairsWebLayout>>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// The table's web layout of the lowest index (the one a record opens with). With none
        /// stored it returns null, or throws when throwWhenMissing is set.
        /// </summary>
        public CairsWebLayout FetchFirstIndexLayoutFromCache(string primaryTable, bool throwWhenMissing)
        {
            List<CairsWebLayout> layouts = m_webLayoutCache.GetOrAdd(primaryTable, LoadWebLayouts);
            CairsWebLayout first = layouts.FirstOrDefault();
            if (first == null && throwWhenMissing)
                throw new ApplicationException("No web layout is defined for " + primaryTable + ".");
            return first;
        }

        private static List<CairsWebLayout> LoadWebLayouts(string primaryTable)
        {
            return LayoutLibrary.LoadTableItems(SystemMetadataCategory.CairsWebLayout, primaryTable, null)
                .Select(CairsWebLayout.DeserializeJSON)
                .OrderBy(layout => layout.Index)
                .ToList();
        }
    }
}
