/*
 * Parent-display template button that adds its button features as a child collection.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardSetTemplateButton : Unique.Lib.Model.Display.StandardSetTemplateButton
  {
    public StandardSetTemplateButton() 
    {

    }
    /// <summary>
    /// Parent-display feature type, so each feature also lists its parameters; null until assigned.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardSetTemplateButtonFeature", TargetColumn = "StandardSetTemplateButtonGUID")]
    public IEnumerable<StandardSetTemplateButtonFeature> StandardSetTemplateButtonFeatureRecords { get; set; }
  
  }
}
