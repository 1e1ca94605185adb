// Stand-ins for the bulk import engine that 018's BulkImportRecord reaches in a line each: the
// builder that creates the real records (sets, cell phones, circuits, hardware, directory numbers,
// orders) from a project's import records, and the approval of their switch sync.
// Why they stay: the first commit describes neither beyond their callers (IBulkRecordBuilder and
// IBulkSyncRecordBuilder name a BuildRecords and an UpdateSyncChangeStatus and nothing more); each
// builder would be the whole creation of its kind of record (a set on its switch with its number
// plan, buttons and billing; a circuit with its cross-connects; an order with its work flow), and
// the approval feeds the switch syncs (device conversations): writing them would outgrow their
// callers. The save of the uploaded and edited import records is the program's own
// (021 Framework/BulkImport/BulkUploadSaveManager). They do no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.StandardSets.Bulk
{
    /// <summary>
    /// Stand-in: building records from bulk import records is not part of this build.
    /// </summary>
    public class BulkDataBuilder
    {
        /// <summary>
        /// Sets the model state's exception to say that the bulk record builder is not part of this build.
        /// </summary>
        public static void Build(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The bulk record builder is not part of this build.");
        }
    }

    /// <summary>
    /// Stand-in: approving the switch sync of bulk built records is not part of this build.
    /// </summary>
    public class BulkApproveSync
    {
        /// <summary>
        /// Sets the model state's exception to say that the bulk sync approval is not part of this build.
        /// </summary>
        public static void ApproveAll(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The bulk sync approval is not part of this build.");
        }
    }
}
