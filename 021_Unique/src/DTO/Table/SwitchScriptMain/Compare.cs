/*
 * Decides whether two SwitchScriptMain records agree on all fifteen compared properties. These run
 * from identity and naming through release, routing and workflow settings to the help text.
 */
namespace Unique.DTO.Table.SwitchScriptMain
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            #region automatically generated coding 
            // The checks run in order and return false at the first mismatch, so a difference in
            // GUID is found before any other field is read.
            if(first.GUID != second.GUID)
                return false;
            if(first.ScriptCategory != second.ScriptCategory)
                return false;
            if(first.ScriptName != second.ScriptName)
                return false;
            if(first.IsPublic != second.IsPublic)
                return false;
            if(first.SetCategory != second.SetCategory)
                return false;
            if(first.ReleasePhase != second.ReleasePhase) 
                return false;
            // LastUpdatedDate and DataRowState take part in the match. Two rows with the same
            // script content but a different update stamp or row state therefore do not match.
            if(first.LastUpdatedDate != second.LastUpdatedDate) 
                return false;
            if(first.SwitchType != second.SwitchType) 
                return false;
            if(first.RoutingConfiguration != second.RoutingConfiguration) 
                return false;
            if(first.DefaultWorkOrderRuntime != second.DefaultWorkOrderRuntime) 
                return false;
            if(first.DataRowState != second.DataRowState) 
                return false;
            if(first.RelatedCAIRSTable != second.RelatedCAIRSTable)
                return false;
            if(first.RelatedWorkFlowType != second.RelatedWorkFlowType) 
                return false;
            if(first.RelatedWorkFlowName != second.RelatedWorkFlowName)
                return false;
            if(first.ScriptHelp != second.ScriptHelp) 
                return false;
            return true;
            #endregion
        }
    }
}
