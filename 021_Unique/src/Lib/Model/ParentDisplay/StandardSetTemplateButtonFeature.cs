/*
 * Parent-display StandardSetTemplateButtonFeature that adds the feature's parameter rows to the
 * Display model as a child collection.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardSetTemplateButtonFeature : Unique.Lib.Model.Display.StandardSetTemplateButtonFeature
  {
    public StandardSetTemplateButtonFeature() 
    {

    }
    /// <summary>
    /// Rows whose StandardSetTemplateButtonFeatureGUID equals this feature's GUID; the list is null
    /// until something assigns it.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateButtonFeatureParameter", TargetColumn = "StandardSetTemplateButtonFeatureGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardSetTemplateButtonFeatureParameter> StandardSetTemplateButtonFeatureParameterRecords { get; set; }
  
  }
}
