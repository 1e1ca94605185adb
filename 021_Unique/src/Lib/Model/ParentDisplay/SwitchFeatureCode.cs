/*
 * Extends the switch feature code display model with fourteen collections, each pairing this
 * code's GUID with a referencing column in another table. The target column names vary in spelling
 * and casing (FeatureCodeGuid, SwitchFeatureCodeGUID, CodeGuid, CodeGUID, Code_GUID) and must be
 * kept exactly as written. SwitchFeatureDependency is paired twice, so dependencies this code has
 * and dependencies naming it as required are kept apart. Three element types are ParentDisplay
 * classes and the rest are Display classes. Every collection is Ignore-marked and null until
 * assigned.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchFeatureCode:Unique.Lib.Model.Display.SwitchFeatureCode{
        /// <summary>
        /// Holds FeaturePackageFeatures rows whose FeatureCodeGuid equals this GUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "FeaturePackageFeatures", TargetColumn = "FeatureCodeGuid")]
        [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.FeaturePackageFeature> FeaturePackageFeatureRecords { get; set; }
       

         /// <summary>
         /// Holds SetButtonTempFeatureAdds rows keyed by SwitchFeatureCodeGUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetButtonTempFeatureAdds", TargetColumn = "SwitchFeatureCodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SetButtonTempFeatureAdd> SetButtonTempFeatureAddRecords { get; set; }
       

         /// <summary>
         /// Holds StandardFeature rows keyed by SwitchFeatureCodeGUID, typed as the ParentDisplay
         /// class.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "StandardFeature", TargetColumn = "SwitchFeatureCodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.StandardFeature> StandardFeatureRecords { get; set; }
       

         /// <summary>
         /// Holds SetMainTempFeatureAdds rows keyed by SwitchFeatureCodeGUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetMainTempFeatureAdds", TargetColumn = "SwitchFeatureCodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SetMainTempFeatureAdd> SetMainTempFeatureAddRecords { get; set; }
       

         /// <summary>
         /// The hard and soft allowed-feature tables both use CodeGuid as the reference to this
         /// code.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeGroupAllowedHardFeature", TargetColumn = "CodeGuid")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SetTypeGroupAllowedHardFeature> SetTypeGroupAllowedHardFeatureRecords { get; set; }
       

         /// <summary>
         /// Soft counterpart of the collection above, also matched on CodeGuid.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeGroupAllowedSoftFeature", TargetColumn = "CodeGuid")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SetTypeGroupAllowedSoftFeature> SetTypeGroupAllowedSoftFeatureRecords { get; set; }
       

         /// <summary>
         /// Holds StandardSetTemplateButtonFeature rows keyed by SwitchFeatureCodeGUID, typed as
         /// the ParentDisplay class.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateButtonFeature", TargetColumn = "SwitchFeatureCodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.StandardSetTemplateButtonFeature> StandardSetTemplateButtonFeatureRecords { get; set; }
       

         /// <summary>
         /// Matched on CodeGUID, uppercase, in SetTypeVirtualButtonFeature.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SetTypeVirtualButtonFeature", TargetColumn = "CodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SetTypeVirtualButtonFeature> SetTypeVirtualButtonFeatureRecords { get; set; }
       

         /// <summary>
         /// Holds ImportCoreDataSwitchFeatureCodeLookup rows matched on CodeGUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "ImportCoreDataSwitchFeatureCodeLookup", TargetColumn = "CodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.ImportCoreDataSwitchFeatureCodeLookup> ImportCoreDataSwitchFeatureCodeLookupRecords { get; set; }
       

         /// <summary>
         /// Typed as the ParentDisplay class, so each custom field can carry its own parameter and
         /// list collections.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeatureCodeCustomField", TargetColumn = "CodeGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.SwitchFeatureCodeCustomField> SwitchFeatureCodeCustomFieldRecords { get; set; }
       

         /// <summary>
         /// Rows where this code is the dependent one, matched on CodeGuid.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeatureDependency", TargetColumn = "CodeGuid")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchFeatureDependency> SwitchFeatureDependencyRecords { get; set; }
       

         /// <summary>
         /// Rows where this code is the required one, matched on RequiredCodeGuid in the same
         /// table.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeatureDependency", TargetColumn = "RequiredCodeGuid")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchFeatureDependency> SwitchFeatureDependency_RequiredCode_Records { get; set; }
       

         /// <summary>
         /// The table is SwitchFeaturePackageAssociation while the element class is
         /// SwitchFeaturePackageAssoc, matched on Code_GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeaturePackageAssociation", TargetColumn = "Code_GUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchFeaturePackageAssoc> SwitchFeaturePackageAssocRecords { get; set; }
       

         /// <summary>
         /// The table is SwitchFeatureSoftwareAssociation while the element class is
         /// SwitchFeatureSoftwareAssoc, also matched on Code_GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeatureSoftwareAssociation", TargetColumn = "Code_GUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchFeatureSoftwareAssoc> SwitchFeatureSoftwareAssocRecords { get; set; }
       

      
        
    }
}
