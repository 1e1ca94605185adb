// Stand-ins for two repairs of the dynamic billing execution engine that the CES repair manager runs
// (re-linking imported call charges to their original charge record; converting imported calls into
// imported charges and transfers). No part holds the dynamic billing engine; these classes do no work.
using System;
using Unique.Framework.CESService;
using Unique.Utilities;

namespace Unique.Framework.Billing.Dynamic.Execution.ImportedCallCharges
{
    /// <summary>
    /// Stand-in: the imported call charge relink repair is not part of this build. Keeps the service
    /// log it is given.
    /// </summary>
    public class RelinkToOriginalChargeRecord : IDisposable
    {
        public RelinkToOriginalChargeRecord(ServiceLogHelper log)
        {
            Log = log;
        }

        public ServiceLogHelper Log { get; private set; }

        /// <summary>
        /// Throws: the imported call charge relink repair is not part of this build.
        /// </summary>
        public void CreateMissingOriginalChargeGUID(bool actionsBeforeRepair)
        {
            throw new UniqueException("The dynamic billing repair 'create missing original charge GUID' is not part of this build.");
        }

        /// <summary>
        /// Lets go of the service log.
        /// </summary>
        public void Dispose()
        {
            Log = null;
        }
    }
}

namespace Unique.Framework.Billing.Dynamic.Execution.ImportedCall
{
    /// <summary>
    /// Stand-in: the conversion of imported calls to imported charges and transfers is not part of
    /// this build.
    /// </summary>
    public class ConvertImportCallsToImportChargeAndTransfer
    {
        /// <summary>
        /// Throws: the conversion of imported calls to imported charges and transfers is not part of this build.
        /// </summary>
        public static void Convert(ServiceLogHelper log)
        {
            throw new UniqueException("The dynamic billing repair 'convert imported calls to imported charges and transfers' is not part of this build.");
        }
    }
}
