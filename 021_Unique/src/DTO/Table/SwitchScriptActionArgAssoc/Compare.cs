/*
 * Matches two SwitchScriptActionArgAssoc records when GUID, SwitchScriptActnAssocGUID, ScriptGUID,
 * ParameterName and RelatedField all agree.
 */
namespace Unique.DTO.Table.SwitchScriptActionArgAssoc
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            #region automatically generated coding 
            // The checks stop at the first inequality. The row's own GUID is compared too, so two
            // rows with the same links but different GUIDs do not match.
            if(first.GUID != second.GUID)
                return false;
            if(first.SwitchScriptActnAssocGUID != second.SwitchScriptActnAssocGUID)
                return false;
            if(first.ScriptGUID != second.ScriptGUID)
                return false;
            if(first.ParameterName != second.ParameterName)
                return false;
            if(first.RelatedField != second.RelatedField)
                return false;
            return true;
            #endregion
        }
    }
}
