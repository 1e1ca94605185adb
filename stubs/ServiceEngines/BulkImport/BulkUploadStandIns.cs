// Stand-ins for the bulk upload engine that 018's BulkImportRecord reaches in a line each: the
// upload/save managers that turn uploaded rows (001 BulkImportFileUploadHelper's BulkUploadData)
// and edited bulk import records into records of each import type, the builder that creates the
// real records from them and the approval of their switch sync.
// Why they stay: the builders of the eight import kinds go through engines no part holds (021's
// Framework/BulkImport/RecordType has only the Cisco phone save manager, built on its bases there; the
// other kinds' managers and the project-change update are described nowhere), and the approval feeds
// the switch syncs (device conversations); writing them would outgrow their callers.
// They do no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.BulkImport
{
    /// <summary>
    /// Stand-in: the bulk upload save managers are not part of this build.
    /// </summary>
    public class BulkUploadSaveManager
    {
        /// <summary>
        /// Sets the model state's exception to say that the bulk upload is not part of this build.
        /// </summary>
        public static void Save(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The bulk upload engine is not part of this build.");
        }

        /// <summary>
        /// Sets the model state's exception to say that the bulk upload is not part of this build
        /// (018 BulkImportProject's update of the pending import records after a project change).
        /// </summary>
        public static void UpdateAfterProjectChange(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The bulk upload engine is not part of this build.");
        }
    }
}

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
