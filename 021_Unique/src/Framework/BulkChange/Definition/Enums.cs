namespace Unique.Framework.BulkChange.Definition
{
    public enum BulkChangeTargetType
    {
        Site = 0,
        Circuit = 1,
        Building = 2,
        Terminal = 3,
    }

    public enum OperationType
    {
        /// <summary>
        /// Modify is 0, so an unset operation reads as Modify.
        /// </summary>
        Modify = 0,
        Add = 1,
        Delete = 2,
        // Offered by no form yet (FrmBulkChangeDetails takes it out of the operation list with Add); next free value.
        Replace = 3
    }
}
