using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// What stops a save of staged edits (SaveBase).
    /// </summary>
    public static class SaveNew
    {
        /// <summary>
        /// Throws with the error recorded for an edit's cell (SystemPendingEdit.CellError): the
        /// save stops before any of its updates runs.
        /// </summary>
        public static void CannotSave(string cellError)
        {
            throw new UniqueException("The changes cannot be saved: " + cellError);
        }
    }
}
