/*
 * Empty parent-display subclass of the Display SPSRFile model, with no added members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
  [ExplicitColumns, DisplayModel]
  public class SPSRFile : Unique.Lib.Model.Display.SPSRFile
  {
    public SPSRFile() 
    {

    }
  
  }
}
