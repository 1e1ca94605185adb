/*
 * Bundles a button number with a standard directory, a Cisco directory and the association record
 * between them, as a plain property bag. Nothing here checks that the three records belong
 * together.
 */
using Unique.SwitchAPI.Cisco.APIProxy.Version11;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Cisco.DataTransfer;
using Unique.CAIRSEvents.Base.Event.DatabaseEvent;
using Unique.Framework.Generic;
using Unique.Lib.Model.UtilityModels;
using Unique.Framework.Generic.SwitchInterface;
using Unique.Framework.Web;
using Unique.Base.Utility;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    using StandardDirectory = Unique.Lib.Model.Display.StandardDirectory;
    public class CiscoDirectoryStandardDirectoryLinks
    {
        /// <summary>
        /// Defaults to zero when not set.
        /// </summary>
        public int ButtonNumber { get; set; }
        public StandardDirectory StandardDirectory { get; set; }
        public StandardDirectoryCiscoDirectoryAssoc StandardDirectoryCiscoAssociation { get; set; }
        public CiscoDirectory CiscoDirectory { get; set; }
    }
}
