/*
 * ManageSync reads each number plan whose link option is not Do_Not_Link and passes it to
 * SyncPlan, adding up the counts SyncPlan returns. SyncPlan reads the plan's listings, each with
 * any directory record already linked to it, and a map of unlinked directory records keyed by
 * number. For each listing it decides whether to renumber, link or insert, then runs the collected
 * statements as one batch through DatabaseCalls.ExecuteQueries. Each plan's batch runs before the
 * next plan is read, so a record linked for one plan is no longer unlinked for the next.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.DTO.Table.NumberPlanMain;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Framework.StandardDirectory
{
    /// <summary>
    /// The standard directory sync service process (WindowService.StandardDirectorySync): every number of a
    /// number plan linked to Standard Directory (Standard_Directory_Link_Option: all its numbers, or only
    /// those configured on a set line, a Cisco directory or an AS5300 phone) gets its StandardDirectory
    /// record, numbered with the plan's Standard_Directory_Prefix before the directory number: an
    /// unlinked record of that number is linked to it, otherwise one is added; a linked record whose
    /// number no longer matches is renumbered. "ReturnValue" tells how many records were added or changed.
    /// </summary>
    public class SyncManager
    {
        public static void ManageSync(ModelState p_modelState)
        {
            int changed = 0;
            foreach (PlanRow plan in DatabaseCalls.GenericFetch<PlanRow>(Sql.Builder.Append(
                "SELECT GUID, Standard_Directory_Link_Option, Standard_Directory_Prefix, PrimaryBillingSiteGUID FROM NumberPlanMain WHERE Standard_Directory_Link_Option <> @0",
                (byte)StandardDirectorySyncOption.Do_Not_Link), false))
            {
                // A plan with no statements adds 0 and sends nothing to the database.
                changed += SyncPlan(plan);
            }
            p_modelState.HashTable["ReturnValue"] = changed;
        }

        private static int SyncPlan(PlanRow plan)
        {
            Sql listingQuery = Sql.Builder.Append(
                @"SELECT l.GUID, l.Directory_Number, sd.GUID AS StandardDirectoryGUID, sd.Standard_Directory_Number
                  FROM NumberPlanListing l LEFT JOIN StandardDirectory sd ON sd.NumberPlanListingGUID = l.GUID
                  WHERE l.NumberPlanGUID = @0", plan.GUID);
            // Sync_Configured_Numbers keeps only listings referenced by a DirectoryLine,
            // CiscoDirectory or AS5300Phone row. Any other linking option keeps every listing of
            // the plan. The LEFT JOIN leaves StandardDirectoryGUID null for a listing with no
            // record. When several records are linked to the same listing, it yields one row for
            // each, and each is checked on its own.
            if (plan.Standard_Directory_Link_Option == (byte)StandardDirectorySyncOption.Sync_Configured_Numbers)
                listingQuery.Append(@" AND (EXISTS (SELECT 1 FROM DirectoryLine d WHERE d.NumberPlanListingGUID = l.GUID)
                    OR EXISTS (SELECT 1 FROM CiscoDirectory c WHERE c.NumberPlanListingGUID = l.GUID)
                    OR EXISTS (SELECT 1 FROM AS5300Phone a WHERE a.NumberPlanListingGUID = l.GUID))");
            List<ListingRow> listings = DatabaseCalls.GenericFetch<ListingRow>(listingQuery, false);

            // Unlinked records are keyed by number. When several share a number, only the first
            // one returned is kept, so at most one of them can be linked in this pass.
            Dictionary<string, Guid> unlinked = DatabaseCalls.GenericFetch<ListingRow>(Sql.Builder.Append(
                "SELECT GUID AS StandardDirectoryGUID, Standard_Directory_Number FROM StandardDirectory WHERE NumberPlanListingGUID IS NULL"), false)
                .GroupBy(s => s.Standard_Directory_Number).ToDictionary(g => g.Key, g => g.First().StandardDirectoryGUID.Value);

            var statements = new List<Sql>();
            foreach (ListingRow listing in listings)
            {
                // The prefix is trimmed but the directory number is not. For example, prefix " 9 "
                // and number "1234" give "91234", while a null prefix gives "1234" alone.
                string number = (plan.Standard_Directory_Prefix ?? string.Empty).Trim() + listing.Directory_Number;
                Guid unlinkedGuid;
                if (listing.StandardDirectoryGUID.HasValue)
                {
                    // The comparison is exact, so a stored number that differs only in case or
                    // spacing is rewritten as well.
                    if (listing.Standard_Directory_Number != number)
                        statements.Add(Sql.Builder.Append("UPDATE StandardDirectory SET Standard_Directory_Number = @0 WHERE GUID = @1", number, listing.StandardDirectoryGUID.Value));
                }
                else if (unlinked.TryGetValue(number, out unlinkedGuid))
                {
                    statements.Add(Sql.Builder.Append("UPDATE StandardDirectory SET NumberPlanListingGUID = @0 WHERE GUID = @1", listing.GUID, unlinkedGuid));
                    // Removed so the same unlinked record cannot be linked to a second listing
                    // with the same number later in this plan; that later listing gets a new
                    // record instead.
                    unlinked.Remove(number);
                }
                else
                {
                    // A new record takes the plan's primary billing site, which may be null.
                    statements.Add(Sql.Builder.Append(
                        "INSERT INTO StandardDirectory (GUID, Standard_Directory_Number, NumberPlanListingGUID, SiteGUID) VALUES (@0, @1, @2, @3)",
                        Guid.NewGuid(), number, listing.GUID, plan.PrimaryBillingSiteGUID));
                }
            }
            // When there are statements, the plan's count is whatever ExecuteQueries returns for
            // the batch.
            return statements.Count == 0 ? 0 : DatabaseCalls.ExecuteQueries(statements);
        }

        public class PlanRow
        {
            public Guid GUID { get; set; }
            public byte Standard_Directory_Link_Option { get; set; }
            public string Standard_Directory_Prefix { get; set; }
            public Guid? PrimaryBillingSiteGUID { get; set; }
        }

        /// <summary>
        /// Also carries the rows of the unlinked-records query, which fills only
        /// StandardDirectoryGUID and Standard_Directory_Number through its column aliases.
        /// </summary>
        public class ListingRow
        {
            public Guid GUID { get; set; }
            public string Directory_Number { get; set; }
            public Guid? StandardDirectoryGUID { get; set; }
            public string Standard_Directory_Number { get; set; }
        }
    }
}
