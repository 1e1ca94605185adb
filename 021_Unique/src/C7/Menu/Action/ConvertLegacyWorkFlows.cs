namespace Unique.C7.Menu.Action
{
    /// <summary>
    /// Converts legacy work flows into the Work Flows 7 form (offered by that menu).
    /// </summary>
    public class ConvertLegacyWorkFlows : CustomActionBase
    {
    }
}
