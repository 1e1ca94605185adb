/*
 * Extends the package-by-software-load display model with three association collections. None of
 * them is keyed on a GUID column: two use PackageGUID and one uses Software_Load_GUID. Every
 * collection is Ignore-marked and null until assigned.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchPackageBySoftwareLoad:Unique.Lib.Model.Display.SwitchPackageBySoftwareLoad{
         /// <summary>
         /// Pairs PackageGUID with Package_GUID in SwitchPackageAssoc.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "PackageGUID", TargetTable = "SwitchPackageAssoc", TargetColumn = "Package_GUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchPackageAssoc> SwitchPackageAssocRecords { get; set; }
       

         /// <summary>
         /// Pairs PackageGUID with Package_GUID in SwitchFeaturePackageAssociation.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "PackageGUID", TargetTable = "SwitchFeaturePackageAssociation", TargetColumn = "Package_GUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchFeaturePackageAssoc> SwitchFeaturePackageAssocRecords { get; set; }
       

         /// <summary>
         /// Same table as above, matched by software load instead of package, so the two
         /// collections can hold different rows.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "Software_Load_GUID", TargetTable = "SwitchFeaturePackageAssociation", TargetColumn = "Software_Load_GUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchFeaturePackageAssoc> Software_Load__SwitchFeaturePackageAssoc_Software_Load__Records { get; set; }
       

      
        
    }
}
