namespace Unique.CoreBase.Root.DAOCore
{
    /// <summary>
    /// The fields of an INSERT INTO that ICostTransferInsertOtherFields.InsertOtherFields adds to
    /// (no implementer calls a member yet).
    /// </summary>
    public class DAOSqlInsertIntoFieldHelper
    {
    }
}
