/*
 * Contract for a process that raises progress and completion events and holds a settable meta file
 * path.
 */
using Unique.Utilities;
using Unique.Utilities.ProcessManager;
using Unique.Utilities.AppLog;
using Unique.Utilities.Progress;

namespace Unique.CAIRS
{
  public interface IMetaConsoleProcess
  {
    event ProgressUpdate ProgressUpdate;
    event ProgressComplete ProgressComplete;
    string _MetaFilePath { get; set; }
  }
}
