using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Meta.DBTool;
using Unique.Meta.Def;

namespace Unique.Meta.Util
{
    /// <summary>
    /// Applies metadata the web client imports: the schema items bring the database up to date
    /// (Updater, which merges them too), then the other items are merged. Its progress goes to a
    /// SessionStorage row (WebProgressHandler) whose GUID is returned for the client to read.
    /// </summary>
    public static class WebClientUpdater
    {
        /// <param name="doFullUpdate">
        /// The metadata is the server's own stored upload (validated when it was sent): the
        /// database is changed to the schema, and the stored items of the imported categories that
        /// the upload lacks are removed. Metadata parsed by the client only merges: the database
        /// is compared, not changed.
        /// </param>
        public static Guid ImportMetadataDoUpdate(MetaJSONStorage schemaMetadata, MetaJSONStorage otherMetadata, bool doFullUpdate)
        {
            WebProgressHandler progress = WebProgressHandler.Start("Metadata import from the web client");
            try
            {
                if (schemaMetadata?.PrimaryList != null && schemaMetadata.PrimaryList.Any())
                {
                    var updater = new Updater();
                    updater.OnProgressUpdate += progress.Update;
                    // Updater raises both events without checking for a handler.
                    updater.OnProgressComplete += () => progress.Update(0, "Database update complete.");
                    updater.Run(Updater.GetDbUtility().ConnString, schemaMetadata, doFullUpdate);
                }

                if (otherMetadata?.PrimaryList != null && otherMetadata.PrimaryList.Any())
                {
                    MetaDB db = MetaDB.NewInternal("(CairsWeb Metadata Import)", progress.SessionStorageGuid);
                    db.MergeStorage(otherMetadata, false, doFullUpdate, progress.Update,
                        new List<byte> { (byte)SystemMetadataCategory.DbSchema });
                }

                progress.Complete("Metadata import complete.");
            }
            catch (Exception ex)
            {
                progress.Fail(ex);
                throw;
            }
            return progress.SessionStorageGuid;
        }
    }
}
