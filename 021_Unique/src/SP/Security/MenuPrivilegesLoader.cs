/*
 * Builds one subscriber's menu model from every SPMenuManagementGlobal menu. A menu counts as
 * visible when the subscriber has an SPMenuSecurity record with its key, or, when
 * createDefaultValues is set, when its own DefaultVisible says so.
 */
using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.SP.Security.Model;
using Unique.Utilities;
using GlobalMenuDTO = Unique.DTO.Table.SPMenuManagementGlobal.DTOBasic;
using MenuSecurityDTO = Unique.DTO.Table.SPMenuSecurity.DTOBasic;
using MenuSecuritySchema = Unique.DTO.Table.SPMenuSecurity.SchemaDef;

namespace Unique.SP.Security
{
    /// <summary>
    /// Loads the subscriber portal menus of one subscriber: every SPMenuManagementGlobal menu, seen
    /// when the subscriber has an SPMenuSecurity record for its key. With default values (a new
    /// subscriber) each menu is seen as its DefaultVisible says.
    /// </summary>
    public class MenuPrivilegesLoader : Unique.Utilities.BaseClass.DisposableBase
    {
        /// <summary>
        /// Both commands are created once in the constructor, reused by every Load call and
        /// released in DoDispose.
        /// </summary>
        private StandardLoadByCriteria<GlobalMenuDTO> CmdLoadMenus;
        private StandardLoadByRelatedGuid<MenuSecurityDTO> CmdLoadSubscriberMenus;

        /// <summary>
        /// Runs a single load that reads the stored records, and disposes the loader afterwards.
        /// </summary>
        public static SubscriberMenuPrivilegesModel LoadNow(Guid subscriberGuid)
        {
            using (MenuPrivilegesLoader loader = new MenuPrivilegesLoader())
            {
                return loader.Load(subscriberGuid, false);
            }
        }

        public MenuPrivilegesLoader()
        {
            CmdLoadMenus = new StandardLoadByCriteria<GlobalMenuDTO>();
            CmdLoadSubscriberMenus = new StandardLoadByRelatedGuid<MenuSecurityDTO>();
            // Limits the SPMenuSecurity load to records whose subscriber GUID equals the value
            // passed to LoadAll.
            CmdLoadSubscriberMenus.SearchGuidFieldName = MenuSecuritySchema.FdSubscriberGUID;
        }

        public SubscriberMenuPrivilegesModel Load(Guid subscriberGuid, bool createDefaultValues)
        {
            SubscriberMenuPrivilegesModel model = new SubscriberMenuPrivilegesModel(subscriberGuid);

            // Keys are compared without regard to case, so a record with the key "billing" makes
            // the menu "Billing" visible.
            HashSet<string> visibleKeys = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            // With default values, the subscriber's stored records are not read at all.
            if (!createDefaultValues)
            {
                foreach (MenuSecurityDTO dtoPriv in CmdLoadSubscriberMenus.LoadAll(subscriberGuid))
                    visibleKeys.Add(dtoPriv.MenuKey);
            }

            // Each global menu gives exactly one item, in load order. A stored key that matches no
            // global menu is dropped.
            foreach (GlobalMenuDTO dtoMenu in CmdLoadMenus.LoadAll())
            {
                MenuAccessItemModel item = new MenuAccessItemModel();
                item.MenuKey = dtoMenu.MenuKey;
                item.MenuName = dtoMenu.CustomMenuName;
                // For example, if Billing has DefaultVisible false and the subscriber has a
                // Billing record, Billing is visible with createDefaultValues false and hidden
                // with true.
                item.Visible = createDefaultValues ? dtoMenu.DefaultVisible : visibleKeys.Contains(dtoMenu.MenuKey);
                model.GetBindingList().Add(item);
            }
            return model;
        }

        /// <summary>
        /// After disposal both fields are null, so a later Load call throws NullReferenceException.
        /// </summary>
        protected override void DoDispose()
        {
            ObjectHelper.DisposeExistingObject(this.CmdLoadMenus);
            this.CmdLoadMenus = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadSubscriberMenus);
            this.CmdLoadSubscriberMenus = null;
        }
    }
}
