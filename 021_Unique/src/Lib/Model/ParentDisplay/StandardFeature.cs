/*
 * Parent-display StandardFeature that adds its parameter rows to the Display model as a child
 * collection.
 */
using System.Collections.Generic;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardFeature : Unique.Lib.Model.Display.StandardFeature
  {
    public StandardFeature() 
    {

    }
    /// <summary>
    /// Rows of StandardFeatureParameter whose StandardFeatureGUID equals this feature's GUID; null
    /// until assigned.
    /// </summary>
    [Ignore, ForeignKey(SourceColumn = "GUID", TargetTable = "StandardFeatureParameter", TargetColumn = "StandardFeatureGUID")]
    public IEnumerable<Unique.Lib.Model.Display.StandardFeatureParameter> StandardFeatureParameterRecords { get; set; }
  
  }
}
