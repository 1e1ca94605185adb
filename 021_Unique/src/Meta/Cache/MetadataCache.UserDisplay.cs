using System;
using System.Collections.Concurrent;

namespace Unique.Meta.Cache
{
    /// <summary>
    /// The users' saved display customizations (UserDisplayCustomization rows) held in the cache,
    /// one entry per user, display, table and field.
    /// </summary>
    public partial class MetadataCache
    {
        private readonly ConcurrentDictionary<string, DTO.Table.UserDisplayCustomization.DTOBasic> m_userDisplayCustomizationCache =
            new ConcurrentDictionary<string, DTO.Table.UserDisplayCustomization.DTOBasic>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// Puts a just-saved row in place of the cached row of the same user, display, table and
        /// field, so later reads of the cache see the saved values.
        /// </summary>
        public void UpdateUserDisplayCustomizationCache(DTO.Table.UserDisplayCustomization.DTOBasic userDisplay)
        {
            if (userDisplay == null)
                throw new ArgumentNullException("userDisplay");
            m_userDisplayCustomizationCache[UserDisplayCustomizationKey(userDisplay)] = userDisplay;
        }

        private static string UserDisplayCustomizationKey(DTO.Table.UserDisplayCustomization.DTOBasic userDisplay)
        {
            return userDisplay.UserGUID.ToString() + "|" + userDisplay.DisplayKey + "|" + userDisplay.TableName + "|" + userDisplay.FieldName;
        }
    }
}
