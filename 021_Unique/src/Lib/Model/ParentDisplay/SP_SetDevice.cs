/*
 * Parent-display SP_SetDevice, adding nothing to the Display SP_SetDevice it extends.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class SP_SetDevice : Unique.Lib.Model.Display.SP_SetDevice
  {
    public SP_SetDevice() 
    {

    }
  
  }
}
