using Unique.Utilities;
using SwitchConnectionDTO = Unique.DTO.Table.SwitchConnection.DTOBasic;

namespace Unique.SwitchAPI.Foundation.Switch
{
    /// <summary>
    /// The switch connection (login) a switch action runs with travels in its ModelState under
    /// "SwitchConnection" (the key the client's login cache and the switch syncs use).
    /// </summary>
    public static class ModelHelper
    {
        public const string SwitchConnectionKey = "SwitchConnection";

        /// <summary>
        /// The connection of the ModelState. When it has none, a new empty one is put in and
        /// returned, so a login prompt can fill the connection the action will use.
        /// </summary>
        public static SwitchConnectionDTO TryGetSwitchConnectionDTO(ModelState modelState)
        {
            var dto = modelState.HashTable[SwitchConnectionKey] as SwitchConnectionDTO;
            if (dto == null)
            {
                dto = new SwitchConnectionDTO();
                modelState.HashTable[SwitchConnectionKey] = dto;
            }
            return dto;
        }

        /// <summary>Puts the connection into the ModelState (replacing one it had).</summary>
        public static void SetSwitchConnectionDTO(ModelState modelState, SwitchConnectionDTO connection)
        {
            modelState.HashTable[SwitchConnectionKey] = connection;
        }

        /// <summary>
        /// True when the connection has the login fields a switch session needs: a user name and
        /// an access code (the encrypted password). Nothing gives False.
        /// </summary>
        public static bool AreConnectionFieldsFilledOut(SwitchConnectionDTO connection)
        {
            return connection != null
                && !string.IsNullOrWhiteSpace(connection.UserName)
                && connection.AccessCode != null && connection.AccessCode.Length > 0;
        }

        /// <summary>
        /// True when the connection has an IP address (the field an IP session needs); null gives
        /// False.
        /// </summary>
        public static bool IsIPAddressFieldFilledOut(SwitchConnectionDTO connection)
        {
            return connection != null && !string.IsNullOrWhiteSpace(connection.IPAddress);
        }

        /// <summary>
        /// The ModelState key under which a phone load says whether the switch API cache serves
        /// it (the client's phone forms set it per load).
        /// </summary>
        public const string LoadFromCacheKey = "SwitchAPICache.LoadFromCache";

        /// <summary>The ModelState key of the switch's Cache_Behavior_for_API for the load.</summary>
        public const string CacheBehaviorKey = "SwitchAPICache.CacheBehavior";

        /// <summary>
        /// True when the ModelState's phone was loaded from the switch API cache rather than from
        /// the switch itself; a null ModelState or no flag gives False.
        /// </summary>
        public static bool IsFromCache(ModelState modelState)
        {
            return modelState?.HashTable?[LoadFromCacheKey] is bool fromCache && fromCache;
        }

        /// <summary>
        /// The cache behavior the ModelState's load ran with; Do_Not_Cache when it holds none.
        /// </summary>
        public static Unique.DTO.Table.Switch.CacheBehavior GetCacheBehavior(ModelState modelState)
        {
            object value = modelState?.HashTable?[CacheBehaviorKey];
            if (value == null)
                return Unique.DTO.Table.Switch.CacheBehavior.Do_Not_Cache;
            return (Unique.DTO.Table.Switch.CacheBehavior)System.Convert.ToInt32(value);
        }
    }
}
