namespace Unique.C7.Menu.Action
{
    /// <summary>
    /// Reprices the calls not yet billed (offered by the Active Calls menu).
    /// </summary>
    public class RepriceUnbilledCalls : CustomActionBase
    {
    }
}
