/*
 * Saves a subscriber's menu model by deleting all of that subscriber's SPMenuSecurity records and
 * then inserting one record for each item marked Visible.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.SP.Security.Model;
using Unique.Utilities;
using MenuSecurityDTO = Unique.DTO.Table.SPMenuSecurity.DTOBasic;
using MenuSecuritySchema = Unique.DTO.Table.SPMenuSecurity.SchemaDef;

namespace Unique.SP.Security
{
    /// <summary>
    /// Saves a subscriber's portal menus: the subscriber's SPMenuSecurity records are replaced by
    /// one record per menu the model marks visible.
    /// </summary>
    public class MenuPrivilegesUpdater : Unique.Utilities.BaseClass.DisposableBase
    {
        private StandardDeleteByRelatedGuid<MenuSecurityDTO> CmdDeleteSubscriberMenus;
        private StandardInsert<MenuSecurityDTO> CmdInsert;

        public MenuPrivilegesUpdater()
        {
            CmdDeleteSubscriberMenus = new StandardDeleteByRelatedGuid<MenuSecurityDTO>();
            // The delete removes every record whose SubscriberGUID equals the GUID passed to
            // Delete.
            CmdDeleteSubscriberMenus.SearchGuidFieldName = MenuSecuritySchema.FdSubscriberGUID;
            CmdInsert = new StandardInsert<MenuSecurityDTO>();
        }

        public void Update(SubscriberMenuPrivilegesModel model)
        {
            // Deleting first means that a menu cleared in the model loses its record. After the
            // delete, the model alone decides which records exist.
            CmdDeleteSubscriberMenus.Delete(model.SubscriberGUID);
            foreach (MenuAccessItemModel item in model.GetBindingList())
            {
                // Hidden items get no record, which MenuPrivilegesLoader reads back as not
                // visible.
                if (!item.Visible)
                    continue;

                MenuSecurityDTO dtoPriv = CmdInsert.NewDTO();
                // Each record gets its own new GUID. Two visible items with the same key give two
                // records, which the loader's key set treats as one.
                dtoPriv.GUID = Guid.NewGuid();
                dtoPriv.SubscriberGUID = model.SubscriberGUID;
                dtoPriv.MenuKey = item.MenuKey;
                CmdInsert.Insert(dtoPriv);
            }
        }

        /// <summary>
        /// Releases both commands and nulls them, so Update cannot be used after disposal.
        /// </summary>
        protected override void DoDispose()
        {
            ObjectHelper.DisposeExistingObject(this.CmdDeleteSubscriberMenus);
            this.CmdDeleteSubscriberMenus = null;
            ObjectHelper.DisposeExistingObject(this.CmdInsert);
            this.CmdInsert = null;
        }
    }
}
