namespace Unique.Utilities.Progress
{
    /// <summary>
    /// Reports progress of a long task: value is the step reached (or the steps just done),
    /// description what is being done, maxValue the number of steps when known (0 when not), and
    /// canCancel whether the task may be stopped at this point.
    /// </summary>
    public delegate void ProgressUpdate(int value = 1, string description = "", int maxValue = 0, bool? canCancel = null);

    /// <summary>
    /// Reports that a long task has finished.
    /// </summary>
    public delegate void ProgressComplete();
}
