/*
 * Parent-display StandardReportProcessMain that adds no members to the Display class it extends.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class StandardReportProcessMain : Unique.Lib.Model.Display.StandardReportProcessMain
  {
    public StandardReportProcessMain() 
    {

    }
  
  }
}
