// Stand-in for the work-flow repair engine (rebuilds the work-flow records of one open order or
// trouble, or of all of them). No part holds the engine or says what a repair changes; this class
// does no work.
using System;
using Unique.Utilities;

namespace Unique.Framework.WorkFlow.Data
{
    /// <summary>
    /// Stand-in: the work-flow repair is not part of this build. Each repair throws a
    /// UniqueException saying so (its callers have no model state to report it in).
    /// </summary>
    public class WorkFlowRepair : IDisposable
    {
        private const string NotInBuild = "The work-flow repair is not part of this build.";

        public bool repairWorkFlow(Guid orderGuid)
        {
            throw new UniqueException(NotInBuild);
        }

        public bool getOpenWOTT()
        {
            throw new UniqueException(NotInBuild);
        }

        public void Dispose()
        {
        }
    }
}
