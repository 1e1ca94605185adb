/*
 * For a new subscriber, adds one SPMenuSecurity record for each SPMenuManagementGlobal menu whose
 * DefaultVisible is set.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.SP.Security
{
    /// <summary>
    /// Gives a new subscriber the portal menus that are visible by default: one SPMenuSecurity
    /// record per SPMenuManagementGlobal menu with DefaultVisible set.
    /// </summary>
    public class CreateNewSubscriberMenuPrivs
    {
        public static void DoCreateDefault(Guid subscriberGuid)
        {
            // Both commands are disposed when the using block ends, even if an insert throws.
            using (StandardLoadByCriteria<Unique.DTO.Table.SPMenuManagementGlobal.DTOBasic> cmdLoad = new StandardLoadByCriteria<Unique.DTO.Table.SPMenuManagementGlobal.DTOBasic>())
            using (StandardInsert<Unique.DTO.Table.SPMenuSecurity.DTOBasic> cmdInsert = new StandardInsert<Unique.DTO.Table.SPMenuSecurity.DTOBasic>())
            {
                foreach (Unique.DTO.Table.SPMenuManagementGlobal.DTOBasic dtoMenu in cmdLoad.LoadAll())
                {
                    // A menu without DefaultVisible gets no record, which MenuPrivilegesLoader
                    // reads as hidden.
                    if (!dtoMenu.DefaultVisible)
                        continue;

                    Unique.DTO.Table.SPMenuSecurity.DTOBasic dtoPriv = cmdInsert.NewDTO();
                    // Existing records are not checked, so a second call for the same subscriber
                    // adds a second record for each menu.
                    dtoPriv.GUID = Guid.NewGuid();
                    dtoPriv.SubscriberGUID = subscriberGuid;
                    dtoPriv.MenuKey = dtoMenu.MenuKey;
                    cmdInsert.Insert(dtoPriv);
                }
            }
        }
    }
}
