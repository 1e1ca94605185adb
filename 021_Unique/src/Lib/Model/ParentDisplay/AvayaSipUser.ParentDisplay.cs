/*
 * Extends the Display AvayaSipUser with the phones and registrations that point at this user's
 * GUID.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaSipUser : Unique.Lib.Model.Display.AvayaSipUser
    {
        /// <summary>
        /// AvayaPhone binds to the ParentDisplay subclass, so each phone can also carry buttons and
        /// registrations.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AvayaPhone", TargetColumn = "AvayaSipUserGuid")]
        [Ignore]
        public IEnumerable<AvayaPhone> AvayaPhoneRecords { get; set; }

        /// <summary>
        /// Registrations whose AvayaUserGuid equals this GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AvayaRegistration", TargetColumn = "AvayaUserGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.AvayaRegistration> AvayaRegistrationRecords { get; set; }
    }
}
