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
    }
}
