using System;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using DirectoryDef = Unique.DTO.Table.StandardDirectory.SchemaDef;

namespace Unique.Framework.StandardDirectory.Data
{
    /// <summary>
    /// Deletes a standard directory record together with what hangs on it, in one transaction.
    /// </summary>
    public static class StandardDirectoryDeleteManager
    {
        /// <summary>The tables whose rows belong to one standard directory record.</summary>
        private static readonly string[] AssociationTables =
        {
            DTO.Table.StandardDirectorySubscriberAssoc.SchemaDef.TableOrViewName,
            DTO.Table.StandardDirectoryCiscoDirectoryAssoc.SchemaDef.TableOrViewName,
            DTO.Table.StandardDirectoryCALTETIXAddressAssoc.SchemaDef.TableOrViewName,
        };

        /// <summary>The tables that point at a standard directory record through a nullable StandardDirectoryGUID.</summary>
        private static readonly string[] ReferencingTables =
        {
            DTO.Table.StandardButton.SchemaDef.TableOrViewName,
            DTO.Table.PhoneBookListing.SchemaDef.TableOrViewName,
            DTO.Table.Assignment.SchemaDef.TableOrViewName,
        };

        private const string StandardDirectoryGuidColumn = "StandardDirectoryGUID";

        /// <summary>
        /// Deletes the standard directory record; with deleteAssociations its subscriber, Cisco
        /// directory and CALTETIX address association rows go first, and with clearReferences the
        /// standard buttons, phone book listings and assignments that name it are set to no
        /// directory. Returns false when no record has that GUID. Database errors (a reference
        /// left in place) roll the transaction back and reach the caller.
        /// </summary>
        public static bool TryDeleteFull(Guid standardDirectoryGuid, UserPrivileges user, bool deleteAssociations, bool clearReferences)
        {
            if (standardDirectoryGuid == Guid.Empty) return false;
            using (var db = new CairsSqlServerDB())
            {
                db.BeginTransaction();
                try
                {
                    if (deleteAssociations)
                    {
                        foreach (string table in AssociationTables)
                            db.Execute("DELETE FROM " + table + " WHERE " + StandardDirectoryGuidColumn + " = @0", standardDirectoryGuid);
                    }
                    if (clearReferences)
                    {
                        foreach (string table in ReferencingTables)
                            db.Execute("UPDATE " + table + " SET " + StandardDirectoryGuidColumn + " = NULL WHERE " + StandardDirectoryGuidColumn + " = @0", standardDirectoryGuid);
                    }
                    int deleted = db.Execute("DELETE FROM " + DirectoryDef.TableOrViewName + " WHERE " + DirectoryDef.FdGUID + " = @0", standardDirectoryGuid);
                    db.CompleteTransaction();
                    return deleted > 0;
                }
                catch
                {
                    db.AbortTransaction();
                    throw;
                }
            }
        }
    }
}
