/*
 * Parent-display SP_SetCisco, an empty subclass of the Display SP_SetCisco model.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class SP_SetCisco : Unique.Lib.Model.Display.SP_SetCisco
  {
    public SP_SetCisco() 
    {

    }
  
  }
}
