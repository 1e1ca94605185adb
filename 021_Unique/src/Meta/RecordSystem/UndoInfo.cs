/*
 * Carries the GUIDs that identify one change detail or one bulk edit to undo.
 */
namespace Unique.Meta.RecordSystem
{
  public class UndoInfo
  {
    public string DetailGuid { get; set; }
    public string BulkGuid { get; set; }
  }
}
