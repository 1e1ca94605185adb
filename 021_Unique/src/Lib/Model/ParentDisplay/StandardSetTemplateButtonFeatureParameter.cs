/*
 * Parent-display StandardSetTemplateButtonFeatureParameter that adds no members to the Display
 * class it extends.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardSetTemplateButtonFeatureParameter : Unique.Lib.Model.Display.StandardSetTemplateButtonFeatureParameter
  {
    public StandardSetTemplateButtonFeatureParameter() 
    {

    }
  
  }
}
