/*
 * Finds or creates the link between a Cisco directory and a standard directory for one switch. The
 * constructor loads two caches from the database. The first holds standard directories keyed by
 * number: those with no number plan listing, or whose number plan is associated with this switch.
 * The second holds this switch's association rows, keyed by Cisco directory GUID.
 * GetAssociationRecordFromCiscoDirectory looks up the number first and then the GUID. It inserts
 * any missing rows and adds them to the caches, so later calls reuse them. The caches are not
 * reloaded after construction.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Generic;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Cisco;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    using StandardDirectory = Unique.Lib.Model.Display.StandardDirectory;
    public class StandardDirectoryHelper
    {
        public StandardDirectoryHelper(SwitchInstance mySwitch)
        {
            _MySwitch = mySwitch;
            _SdRecords = GetStandardDirectoryNullOrBySwitchDict();
            _SdAssRecords = GetStandardDirectoryCiscoAssocBySwitchDict();
        }
        private SwitchInstance _MySwitch { get; set; }
        private Dictionary<string, StandardDirectory> _SdRecords { get; set; }
        private Dictionary<Guid, StandardDirectoryCiscoDirectoryAssoc> _SdAssRecords { get; set; }
        /// <summary>
        /// There are three cases. A known number with a known GUID returns the cached association.
        /// A known number with an unknown GUID inserts a new association. An unknown number inserts
        /// a new standard directory and a new association, and the association cache is not checked
        /// first.
        /// </summary>
        internal StandardDirectoryCiscoDirectoryAssoc GetAssociationRecordFromCiscoDirectory(CiscoDirectory cd)
        {
            StandardDirectory sd;
            if (_SdRecords.TryGetValue(cd.Directory_Number, out sd))
            {
                StandardDirectoryCiscoDirectoryAssoc sdAss;
                if (_SdAssRecords.TryGetValue(cd.GUID, out sdAss))
                {
                    return sdAss;
                }
                else
                {
                    return GetNewStandardDirectoryCiscoAssocRecord(cd, sd);
                }
            }
            else
            {
                StandardDirectory newSd = GetNewStandardDirectoryRecord(cd);
                return GetNewStandardDirectoryCiscoAssocRecord(cd, newSd);
            }
        }
        private StandardDirectory GetNewStandardDirectoryRecord(CiscoDirectory cd)
        {
            StandardDirectory newSd = new StandardDirectory
            {
                GUID = Guid.NewGuid(),
                Standard_Directory_Number = cd.Directory_Number,
                NumberPlanListingGUID = cd.NumberPlanListingGuid
            };
            // The insert runs through RecoveryManager with the switch's log helper; the record is
            // cached once that call returns.
            RecoveryManager.Execute(() => newSd.Insert(), _MySwitch.ServiceLogHelper);
            // Later Cisco directories with the same number reuse this record instead of inserting
            // another.
            _SdRecords[cd.Directory_Number] = newSd;
            return newSd;
        }
        private StandardDirectoryCiscoDirectoryAssoc GetNewStandardDirectoryCiscoAssocRecord(CiscoDirectory cd, StandardDirectory sd)
        {
            StandardDirectoryCiscoDirectoryAssoc sdAss = new StandardDirectoryCiscoDirectoryAssoc
            {
                GUID = Guid.NewGuid(),
                CiscoDirectoryGuid = cd.GUID,
                StandardDirectoryGUID = sd.GUID,
                SwitchGUID = _MySwitch.Guid
            };
            RecoveryManager.Execute(() => sdAss.Insert(), _MySwitch.ServiceLogHelper);
            // Keyed by Cisco directory GUID; this replaces any earlier cached entry for the same
            // GUID.
            _SdAssRecords[cd.GUID] = sdAss;

            return sdAss;
        }
        private Dictionary<Guid, StandardDirectoryCiscoDirectoryAssoc> GetStandardDirectoryCiscoAssocBySwitchDict()
        {
            string query = "SELECT sdAss.* from StandardDirectoryCiscoDirectoryAssoc sdAss " +
                "WHERE SwitchGUID = @0";
            List<StandardDirectoryCiscoDirectoryAssoc> sdFromSwitch = StandardDirectoryCiscoDirectoryAssoc.Fetch(query, _MySwitch.Guid);
            Dictionary<Guid, StandardDirectoryCiscoDirectoryAssoc> sdAssDict = new Dictionary<Guid, StandardDirectoryCiscoDirectoryAssoc>();
            foreach (StandardDirectoryCiscoDirectoryAssoc sdAss in sdFromSwitch)
            {
                // If several rows share a Cisco directory GUID, the last one fetched wins.
                sdAssDict[sdAss.CiscoDirectoryGuid] = sdAss;
            }
            return sdAssDict;
        }
        private Dictionary<string, StandardDirectory> GetStandardDirectoryNullOrBySwitchDict()
        {
            // The LEFT JOINs keep standard directories that have no listing. The WHERE clause
            // keeps those, plus any whose number plan is associated with the switch GUID bound to
            // @0.
            string query = "SELECT sd.* from StandardDirectory sd " +
                                        "LEFT JOIN NumberPlanListing npl on sd.NumberPlanListingGUID = npl.GUID " +
                                        "LEFT JOIN NumberPlanMain npm on npl.NumberPlanGUID = npm.GUID " +
                                        "LEFT JOIN NumberPlanSwitchAssociation npa on npm.GUID = npa.NumberPlanGUID " +
                                        "WHERE sd.NumberPlanListingGUID IS NULL or npa.SwitchGUID = @0";
            Dictionary<string, StandardDirectory> sdDict = new Dictionary<string, StandardDirectory>();
            List<StandardDirectory> sdFromSwitch = StandardDirectory.Fetch(query, _MySwitch.Guid);
            foreach (StandardDirectory sd in sdFromSwitch)
            {
                // If two directories share a number, the last one fetched is the one kept.
                sdDict[sd.Standard_Directory_Number] = sd;
            }
            return sdDict;
        }
    }
}
