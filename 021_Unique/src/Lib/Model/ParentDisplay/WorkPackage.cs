/*
 * Extends the WorkPackage display model with three collections matched on this package's GUID.
 * Field rows link through WorkOrderPackageGUID, while equipment items and approval associations
 * link through WorkPackageGUID. All three start null.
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
    public class WorkPackage : Unique.Lib.Model.Display.WorkPackage
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkPackageFields", TargetColumn = "WorkOrderPackageGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkPackageField> WorkPackageFieldRecords {get;set;}

        /// <summary>
        /// The same equipment table is reached from WorkOrderMain by WorkOrderGUID; here only items
        /// whose WorkPackageGUID is this package match.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "EquipmentServiceAssignedItem", TargetColumn = "WorkPackageGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.EquipmentServiceAssignedItem> EquipmentServiceAssignedItemRecords { get; set; }
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkProjectRMApprovalAssoc", TargetColumn = "WorkPackageGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkProjectRMApprovalAssoc> WorkProjectRMApprovalAssocRecords { get; set; }
        


        
    }
}
