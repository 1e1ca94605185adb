namespace Unique.SwitchAPI.Foundation.Switch
{
    /// <summary>
    /// The switch that a sync, a query or an analysis works on. Each kind of switch derives from it
    /// and names its type.
    /// </summary>
    public abstract class SwitchInstanceBase
    {
        public abstract Unique.DTO.Table.Switch.SwitchType SwitchType { get; }
    }
}
