/*
 * Holds five pending permission flags for one action: list, select, delete, insert and update.
 * Unlike ActionUIPermission, it has no bulk flags and no GUIDs, only booleans.
 */
namespace Unique.Meta.Custom.Profile_Main
{
    public class PendingAction
    {
        public PendingAction(bool list, bool select, bool delete, bool insert, bool update)
        {
            this.list = list;
            this.select = select;
            this.delete = delete;
            this.insert = insert;
            this.update = update;
        }


        public bool list { get; set; }
        public bool select { get; set; }
        public bool delete { get; set; }
        public bool insert { get; set; }
        public bool update { get; set; }
    }
}
