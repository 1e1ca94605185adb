/*
 * Reads both pending tables on one connection, then merges them into the live tables and deletes
 * the rows it moved on a second connection. Before the merge, each pending row takes
 * IsLimitByProfile from the stored row with the same category and key. MetaDB merges the lists.
 * The deletes then remove, key by key, only the rows that were read, so pending rows with other
 * keys that arrive after the read stay for the next run. It ends by logging the two counts.
 */
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.CESService;
using Unique.Lib.Model.Display;
using Unique.Meta.Util;
using Unique.Utilities;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;
using AssociationDTOBasic = Unique.DTO.Table.SystemMetadataAssociation.DTOBasic;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// The Metadata Import Manager service process: transfers the metadata that an import left in
    /// SystemMetadataMainPending and SystemMetadataAssociationPending to SystemMetadataMain and
    /// SystemMetadataAssociation, then empties the pending tables of what it moved.
    /// </summary>
    public class MoveMetadataCESProcess
    {
        public static void MoveMetadataBetweenTables(ModelState p_modelState)
        {
            var log = new ServiceLogHelper(p_modelState);
            List<MainDTOBasic> items;
            List<AssociationDTOBasic> links;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                items = db.Fetch<MainDTOBasic>("SELECT MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom FROM SystemMetadataMainPending");
                links = db.Fetch<AssociationDTOBasic>("SELECT ParentCategory, ParentKey, ChildCategory, ChildKey FROM SystemMetadataAssociationPending");
            }
            // When both pending tables are empty, nothing is merged, deleted or logged.
            if (items.Count == 0 && links.Count == 0) return;

            // A stored row keeps its profile limit; the pending tables have none.
            foreach (MainDTOBasic item in items)
            {
                // For a key not yet stored, the flag stays as the fetch left it, because the
                // pending SELECT does not read that column.
                MainDTOBasic stored = MetaDB.LoadSingle(item.MetadataCategory, item.MetadataKey);
                if (stored != null) item.IsLimitByProfile = stored.IsLimitByProfile;
            }

            var storage = new MetaJSONStorage { PrimaryList = items, AssociationList = links };
            // The merge runs before any delete. If it throws, the deletes are never reached and
            // the pending rows remain for another run.
            MetaDB.NewInternal("Metadata Import Manager").MergeStorage(storage, false, false, null);

            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                // Each delete matches the full key of a row read earlier, with one statement per
                // row and per association.
                foreach (MainDTOBasic item in items)
                    db.Execute("DELETE FROM SystemMetadataMainPending WHERE MetadataCategory = @0 AND MetadataKey = @1", item.MetadataCategory, item.MetadataKey);
                foreach (AssociationDTOBasic link in links)
                    db.Execute("DELETE FROM SystemMetadataAssociationPending WHERE ParentCategory = @0 AND ParentKey = @1 AND ChildCategory = @2 AND ChildKey = @3",
                        link.ParentCategory, link.ParentKey, link.ChildCategory, link.ChildKey);
            }
            // The counts are of the rows read from the pending tables, not of rows the merge
            // changed.
            log.UpdateMessage(items.Count + " metadata records and " + links.Count + " associations transferred.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard);
        }
    }
}
