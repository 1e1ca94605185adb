/*
 * Carries a BackgroundWorker job's two delegates and its input, result and exception as public
 * fields; AsyncEventArgs hands the manager itself to those delegates.
 */
using System;
using System.Data.SqlClient;
using System.ComponentModel;

namespace Unique.Tools
{
    public class AsyncEventArgs: EventArgs
    {
        public AsyncWorkerManager Manager;

        public AsyncEventArgs(AsyncWorkerManager p_manager)
        {
            this.Manager = p_manager;
        }
    }

    public class AsyncWorkerManager
    {
        public delegate void RunExtendedProcessDelegate(object sender, AsyncEventArgs e);
        public RunExtendedProcessDelegate ProcessMethod;        

        public delegate void AfterProcessCompletedDelegate(object sender, AsyncEventArgs e);
        public AfterProcessCompletedDelegate CompletedMethod;

        public object Data;
        public object Result;
        public Exception Exception;
        public BackgroundWorker Worker;

        public void ReportProgress(Model.IProgressModel progressArgs)
        {
            // Passes on the model's percentage and the model itself as user state; Worker must be
            // set and must report progress. For ProgressModel, 3 of 8 gives 37, since the fraction
            // is truncated.
            this.Worker.ReportProgress(progressArgs.GetPercentage(), progressArgs);
        }
    }
}
