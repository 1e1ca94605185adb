using System;
using System.Collections.Generic;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using BilledAssignmentDef = Unique.DTO.Table.BilledAssignment.SchemaDef;

namespace Unique.Framework.BilledAssignment.Data
{
    /// <summary>
    /// Ends the billing of billed assignments whose item goes away: their Delete_Date (the
    /// billing end date) is set to now. Assignments that already have an end date keep it.
    /// </summary>
    public static class BillingEndDateManager
    {
        /// <summary>
        /// Called by a DAO's DoDelete before the base delete, while the item still exists. The
        /// item is the record the model state names under "GUID" (as DAOBase.DoDelete reads it);
        /// it is loaded into deletedItems, and every billed assignment linked to it through the
        /// association table (assocSchema) gets its billing end date.
        /// </summary>
        public static void DeleteGenericTypeItem<TDto, TAssoc>(ModelState p_modelState, List<TDto> deletedItems, TAssoc assocSchema)
            where TDto : new()
            where TAssoc : IRecordBilledAssignmentSchemaName
        {
            Guid recordGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable["GUID"]);
            if (recordGuid == Guid.Empty)
                return;

            TDto item = CairsSqlServerDB.Record<TDto>.FirstOrDefault("WHERE GUID = @0", recordGuid);
            if (item != null && deletedItems != null)
                deletedItems.Add(item);

            using (var db = new CairsSqlServerDB())
            {
                db.Execute("UPDATE " + BilledAssignmentDef.TableOrViewName +
                           " SET " + BilledAssignmentDef.FdDeleteDate + " = @0" +
                           " WHERE " + BilledAssignmentDef.FdDeleteDate + " IS NULL" +
                           " AND " + BilledAssignmentDef.FdGUID + " IN (SELECT " + assocSchema.BilledAssignmentJoinField() +
                           " FROM " + assocSchema.TableOrViewName() +
                           " WHERE " + assocSchema.FnRecordGUID() + " = @1)",
                           DateTime.Now, recordGuid);
            }
        }

        /// <summary>
        /// Ends the billing of the billed assignments of an item known by its number or name and
        /// site (e.g. a deleted cell phone's telephone number), for items without an association
        /// table. An item with no site (a number whose plan has no primary billing site) has no
        /// billed assignments to end.
        /// </summary>
        public static void SetBillingEndDateForBilling(string itemNumberOrName, Guid? siteGuid)
        {
            if (string.IsNullOrEmpty(itemNumberOrName) || !siteGuid.HasValue)
                return;

            using (var db = new CairsSqlServerDB())
            {
                db.Execute("UPDATE " + BilledAssignmentDef.TableOrViewName +
                           " SET " + BilledAssignmentDef.FdDeleteDate + " = @0" +
                           " WHERE " + BilledAssignmentDef.FdDeleteDate + " IS NULL" +
                           " AND " + BilledAssignmentDef.FdItemNumberorName + " = @1" +
                           " AND " + BilledAssignmentDef.FdSiteGUID + " = @2",
                           DateTime.Now, itemNumberOrName, siteGuid);
            }
        }
    }
}
