using System;
using System.Data;
using System.Linq;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using ListingDef = Unique.DTO.Table.NumberPlanListing.SchemaDef;
using ListingDTO = Unique.DTO.Table.NumberPlanListing.DTOBasic;
using DirectoryDef = Unique.DTO.Table.StandardDirectory.SchemaDef;

namespace Unique.Framework.StandardDirectory
{
    /// <summary>
    /// Resolves a standard directory record's number against the number plan before it is saved:
    /// a record that names its number plan listing takes that listing's directory number; a record
    /// that gives only a number is linked to the listing holding that number, when exactly one does.
    /// </summary>
    public class NumberResolutionManager
    {
        /// <summary>
        /// Resolves every added or modified row of the model's StandardDirectory table (the first
        /// table of its "DataSet" when none has that name), in place, so the resolved values are
        /// what gets saved. A model without data is left as it is.
        /// </summary>
        public void UpdateAndResolveValues(ModelState p_modelState)
        {
            var ds = p_modelState?.HashTable["DataSet"] as DataSet;
            if (ds == null || ds.Tables.Count == 0) return;
            DataTable dt = ds.Tables.Contains(DirectoryDef.TableOrViewName) ? ds.Tables[DirectoryDef.TableOrViewName] : ds.Tables[0];
            if (!dt.Columns.Contains(DirectoryDef.FdStandardDirectoryNumber) || !dt.Columns.Contains(DirectoryDef.FdNumberPlanListingGUID)) return;

            using (var db = new CairsSqlServerDB())
            {
                foreach (DataRow row in dt.Rows)
                {
                    if (row.RowState != DataRowState.Added && row.RowState != DataRowState.Modified) continue;
                    ResolveRow(db, row);
                }
            }
        }

        private static void ResolveRow(CairsSqlServerDB db, DataRow row)
        {
            object listingValue = row[DirectoryDef.FdNumberPlanListingGUID];
            if (listingValue is Guid listingGuid && listingGuid != Guid.Empty)
            {
                var listing = db.FirstOrDefault<ListingDTO>("WHERE " + ListingDef.FdGUID + " = @0", listingGuid);
                if (listing != null && !string.IsNullOrEmpty(listing.DirectoryNumber))
                    row[DirectoryDef.FdStandardDirectoryNumber] = listing.DirectoryNumber;
                return;
            }

            string number = Convert.ToString(row[DirectoryDef.FdStandardDirectoryNumber])?.Trim();
            if (string.IsNullOrEmpty(number)) return;
            var matches = db.Fetch<ListingDTO>("WHERE " + ListingDef.FdDirectoryNumber + " = @0", number).Take(2).ToList();
            if (matches.Count == 1)
                row[DirectoryDef.FdNumberPlanListingGUID] = matches[0].GUID;
        }
    }
}
