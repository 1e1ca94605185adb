/*
 * Describes, for one action, which of eight operations a profile may use: update, list, select,
 * insert, delete and the three bulk variants, plus a display caption. Each operation is an
 * ActionValue holding a GUID and a boolean. Both constructors only copy their arguments.
 */
namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionUIPermission
    {
        public ActionUIPermission(ActionValue update, ActionValue list, ActionValue select, ActionValue insert, ActionValue delete, ActionValue bulkDelete, ActionValue bulkInsert, ActionValue bulkUpdate, string caption)
        {
            this.update = update;
            this.list = list;
            this.select = select;
            this.insert = insert;
            this.delete = delete;
            this.bulkDelete = bulkDelete;
            this.bulkInsert = bulkInsert;
            this.bulkUpdate = bulkUpdate;
            this.caption = caption;
        }

        public string caption { get; set; }
        public ActionValue update { get; set; }
        public ActionValue list { get; set; }
        public ActionValue select { get; set; }
        public ActionValue insert { get; set; }
        public ActionValue delete { get; set; }
        public ActionValue bulkDelete { get; set; }
        public ActionValue bulkInsert { get; set; }
        public ActionValue bulkUpdate { get; set; }
    }

    /// <summary>
    /// Pairs the boolean for one operation with the GUID it belongs to, kept as a string.
    /// </summary>
    public class ActionValue
    {
        public ActionValue(string GUID, bool Value)
        {
            this.GUID = GUID;
            this.Value = Value;
        }

        public string GUID { get; set; }
        public bool Value { get; set; }
    }
}
