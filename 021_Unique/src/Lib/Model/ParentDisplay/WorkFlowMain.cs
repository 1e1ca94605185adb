/*
 * Extends the WorkFlowMain display model with eleven child collections, one for each table that
 * points back at a workflow. Ten of them link through the target's WorkFlowGUID column and one
 * through DefaultWorkFlowGUID, and in every case that column is matched against this record's
 * GUID. Each property starts null and is only a slot for whatever code fills it.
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
    public class WorkFlowMain : Unique.Lib.Model.Display.WorkFlowMain
    {
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowSiteAssoc", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowSiteAssoc> WorkFlowSiteAssocRecords {get;set;}

        /// <summary>
        /// The target table name is plural, LatePaymentActions, while the element type is singular,
        /// so the attribute string names the table rather than the type.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "LatePaymentActions", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<LatePaymentAction> LatePaymentActionRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowTimeFrame", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkFlowTimeFrame> WorkFlowTimeFrameRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "BulkImportWorkOrder", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BulkImportWorkOrder> BulkImportWorkOrderRecords {get;set;}

        /// <summary>
        /// The unqualified element type resolves to ParentDisplay.WorkFlowWorkCenterAssociation, so
        /// each item can hold its own component, field and WorkFlowField collections.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkFlowWorkCenterAssociation", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<WorkFlowWorkCenterAssociation> WorkFlowWorkCenterAssociationRecords { get; set; }

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "AccountStatusConfiguration", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.AccountStatusConfiguration> AccountStatusConfigurationRecords {get;set;}

        /// <summary>
        /// This collection links through DefaultWorkFlowGUID rather than WorkFlowGUID, so only
        /// templates whose default workflow is this record belong here.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Vendor_Media_Import_Templates", TargetColumn = "DefaultWorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<VendorMediaImportTemplate> VendorMediaImportTemplateRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ConfigurationPackage", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<ConfigurationPackage> ConfigurationPackageRecords {get;set;}

        /// <summary>
        /// The table is Work_Order_Main, and the element type is the ParentDisplay WorkOrderMain,
        /// which carries further child collections of its own.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Work_Order_Main", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<WorkOrderMain> WorkOrderMainRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "RemedyInterface", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<RemedyInterface> RemedyInterfaceRecords {get;set;}

        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptWorkFlowAssoc", TargetColumn = "WorkFlowGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<SwitchScriptWorkFlowAssoc> SwitchScriptWorkFlowAssocRecords {get;set;}

        

        
    }
}
