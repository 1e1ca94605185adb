/*
 * Extends the WorkOrderMain display model with eleven collections of rows that reference an order.
 * Each attribute pairs this record's GUID with a column in the child table, but the name of that
 * column varies. Activity, field, field-position, related-record, work-center and package rows use
 * OrderGUID, and the other five use WorkOrderGUID. All of the collections start null, and nothing
 * in this class populates them.
 */
using System.Collections.Generic;
using System.Data.Common;

using System.Linq.Expressions;
using Unique.Lib;
using Unique.Lib.Model.Display;
using Unique.Lib.Model;

namespace Unique.Lib.Model.ParentDisplay
{
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class WorkOrderMain : Unique.Lib.Model.Display.WorkOrderMain
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderActivity", TargetColumn = "OrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderActivity> WorkOrderActivityRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderAssetReservation", TargetColumn = "WorkOrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderAssetReservation> WorkOrderAssetReservationRecords {get;set;}

        /// <summary>
        /// The element type is the ParentDisplay WorkOrderField, which brings its own
        /// WorkOrderFieldPositionRecords. Positions can therefore be reached both directly here and
        /// through each field.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderField", TargetColumn = "OrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<WorkOrderField> WorkOrderFieldRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderFieldPosition", TargetColumn = "OrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderFieldPosition> WorkOrderFieldPositionRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderLogTime", TargetColumn = "WorkOrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderLogTime> WorkOrderLogTimeRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BilledAssignmentOrderAssoc", TargetColumn = "WorkOrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledAssignmentOrderAssoc> BilledAssignmentOrderAssocRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderOrgAssoc", TargetColumn = "WorkOrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkOrderOrgAssoc> WorkOrderOrgAssocRecords {get;set;}

        /// <summary>
        /// The table WorkOrderRelatedRecords is plural, and the element type is the ParentDisplay
        /// WorkOrderRelatedRecord with its model-state collection.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderRelatedRecords", TargetColumn = "OrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<WorkOrderRelatedRecord> WorkOrderRelatedRecordRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkOrderWorkCenterAssoc", TargetColumn = "OrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<WorkOrderWorkCenterAssoc> WorkOrderWorkCenterAssocRecords {get;set;}

        /// <summary>
        /// The bare name WorkPackage binds to the ParentDisplay class. That class's own equipment
        /// list links by WorkPackageGUID, separately from the WorkOrderGUID-linked list below.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackage", TargetColumn = "OrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<WorkPackage> WorkPackageRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceAssignedItem", TargetColumn = "WorkOrderGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServiceAssignedItem> EquipmentServiceAssignedItemRecords { get; set; }

        


        
    }
}
