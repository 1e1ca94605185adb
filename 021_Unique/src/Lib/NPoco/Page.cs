// Unique.Lib.NPoco.Page: NPoco's page of results under the product's name for NPoco.
extern alias NPocoPackage;
using System.Collections.Generic;

namespace Unique.Lib.NPoco
{
    public class Page<T> : NPocoPackage::NPoco.Page<T>
    {
        /// <summary>An empty page (no items yet).</summary>
        public Page()
        {
            Items = new List<T>();
        }

        /// <summary>The page NPoco read.</summary>
        public Page(NPocoPackage::NPoco.Page<T> page)
        {
            CurrentPage = page.CurrentPage;
            TotalPages = page.TotalPages;
            TotalItems = page.TotalItems;
            ItemsPerPage = page.ItemsPerPage;
            Items = page.Items;
        }
    }
}
