/*
 * Extends the feature code custom field display model with three collections of rows that
 * reference this field's GUID. Each collection is Ignore-marked, holds Display items and is null
 * until assigned.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchFeatureCodeCustomField:Unique.Lib.Model.Display.SwitchFeatureCodeCustomField{
         /// <summary>
         /// Holds StandardFeatureParameter rows whose SwitchFeatureCodeCustomFieldGUID equals this
         /// GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "StandardFeatureParameter", TargetColumn = "SwitchFeatureCodeCustomFieldGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.StandardFeatureParameter> StandardFeatureParameterRecords { get; set; }
       

         /// <summary>
         /// Holds StandardSetTemplateButtonFeatureParameter rows matched on the same column name.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateButtonFeatureParameter", TargetColumn = "SwitchFeatureCodeCustomFieldGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.StandardSetTemplateButtonFeatureParameter> StandardSetTemplateButtonFeatureParameterRecords { get; set; }
       

         /// <summary>
         /// The table is SwitchFeatureCodeCustomFieldList while the element class is
         /// SwitchFeatureCodeCustomFldList, and the rows are matched on CodeFieldGUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeatureCodeCustomFieldList", TargetColumn = "CodeFieldGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchFeatureCodeCustomFldList> SwitchFeatureCodeCustomFldListRecords { get; set; }
       

      
        
    }
}
