/*
 * Extends the Display AvayaPhone with its buttons and registrations, each linked back to this
 * phone's GUID. Nothing here loads either collection.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaPhone : Unique.Lib.Model.Display.AvayaPhone
    {
        /// <summary>
        /// AvayaButton rows whose AvayaPhoneGUID equals this GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AvayaButton", TargetColumn = "AvayaPhoneGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.AvayaButton> AvayaButtonRecords { get; set; }

        /// <summary>
        /// Registration rows linked through AvayaPhoneGuid, note the different casing.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AvayaRegistration", TargetColumn = "AvayaPhoneGuid")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.AvayaRegistration> AvayaRegistrationRecords { get; set; }
    }
}
