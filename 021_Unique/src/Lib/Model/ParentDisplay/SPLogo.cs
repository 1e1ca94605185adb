/*
 * Parent-display SPLogo model that inherits everything from the Display SPLogo class.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class SPLogo : Unique.Lib.Model.Display.SPLogo
  {
    public SPLogo() 
    {

    }
  
  }
}
