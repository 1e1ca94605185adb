using Unique.CoreBase.Root.DAOCore;
using GlobalMenu = Unique.Lib.Model.Constant.SPMenuManagementGlobal;
using MenuSecurity = Unique.Lib.Model.Constant.SPMenuSecurity;

namespace Unique.SP.Security
{
    /// <summary>
    /// The default subscriber portal menus: the SPMenuManagementGlobal records of the portal's
    /// standard menus, and the subscribers' menu access (SPMenuSecurity) reset to those defaults.
    /// </summary>
    public class DefaultPrivilegesManager
    {
        /// <summary>
        /// The portal's standard menus, key and name: the menu items the subscriber portal shows
        /// (the Show_ flags of SPMenuManagement). Each is visible by default, as those flags are.
        /// </summary>
        public static readonly string[,] DefaultMenus =
        {
            { "Billing", "Billing" },
            { "Phonebook", "Phonebook" },
            { "ServiceRequests", "Service Requests" },
            { "Troubles", "Troubles" },
            { "TollTickets", "Toll Tickets" },
            { "CallRecordSearch", "Call Record Search" },
            { "Inventory", "Inventory" }
        };

        private readonly IDAOManager m_daoManager;

        public DefaultPrivilegesManager()
            : this(DAOFactory.CreateGeneralDAOManager(null))
        {
        }

        public DefaultPrivilegesManager(IDAOManager daoManager)
        {
            m_daoManager = daoManager;
        }

        /// <summary>
        /// Adds the SPMenuManagementGlobal record of each standard menu whose key has none; menus
        /// already there keep their name and default visibility. Returns the records added.
        /// </summary>
        public int CreateMissingDefaults()
        {
            int added = 0;
            for (int i = 0; i < DefaultMenus.GetLength(0); i++)
            {
                ICommandBuilder cmd = m_daoManager.CreateCommandBuilder();
                cmd.Append(
                    "INSERT INTO " + GlobalMenu.TableName + " (" + GlobalMenu.Field.GUID + ", " + GlobalMenu.Field.MenuKey + ", " + GlobalMenu.Field.CustomMenuName + ", " + GlobalMenu.Field.DefaultVisible + ")" +
                    " SELECT NEWID(), @0, @1, @2 WHERE NOT EXISTS (SELECT 1 FROM " + GlobalMenu.TableName + " WHERE " + GlobalMenu.Field.MenuKey + " = @0)",
                    DefaultMenus[i, 0], DefaultMenus[i, 1], 1); // Append takes no Boolean value (Search.Item.GetDbTypeFromSystemType): the bit column gets 1
                added += cmd.Execute();
            }
            return added;
        }

        /// <summary>
        /// Gives every subscriber the default portal menus again: all SPMenuSecurity records are
        /// replaced, in one transaction, by one record per subscriber and per menu that is visible
        /// by default (SPMenuManagementGlobal.DefaultVisible).
        /// </summary>
        public void ResetSubscriberMenuAccess()
        {
            using (IConnectionManager cnx = m_daoManager.CreateConnectionManager(ConnectionInitializationBehavior.BeginTransaction))
            {
                ICommandBuilder delete = cnx.CreateCommandBuilder();
                delete.Append("DELETE FROM " + MenuSecurity.TableName);
                delete.Execute();

                ICommandBuilder insert = cnx.CreateCommandBuilder();
                insert.Append(
                    "INSERT INTO " + MenuSecurity.TableName + " (" + MenuSecurity.Field.GUID + ", " + MenuSecurity.Field.SubscriberGUID + ", " + MenuSecurity.Field.MenuKey + ")" +
                    " SELECT NEWID(), s.GUID, g." + GlobalMenu.Field.MenuKey +
                    " FROM " + Unique.DTO.Table.SubscriberMain.SchemaDef.TableOrViewName + " s CROSS JOIN " + GlobalMenu.TableName + " g" +
                    " WHERE g." + GlobalMenu.Field.DefaultVisible + " = @0",
                    1);
                insert.Execute();

                cnx.CommitTransaction();
            }
        }
    }
}
