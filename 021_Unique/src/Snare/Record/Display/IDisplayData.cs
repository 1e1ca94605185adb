namespace Unique.Snare.Record.Display
{
    /// <summary>
    /// The display definition a read value set was built from; a grid showing the set offers its
    /// column menus (hide, customize) only when the set has one.
    /// </summary>
    public interface IDisplayData
    {
    }
}
