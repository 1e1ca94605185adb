/*
 * Tests two SwitchScriptActionAssoc records for equal GUID, SwitchActionGUID, SwitchScriptGUID and
 * ProcessOrder, returning false at the first difference.
 */
namespace Unique.DTO.Table.SwitchScriptActionAssoc
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            #region automatically generated coding 
            if(first.GUID != second.GUID)
                return false;
            if(first.SwitchActionGUID != second.SwitchActionGUID)
                return false;
            if(first.SwitchScriptGUID != second.SwitchScriptGUID)
                return false;
            // ProcessOrder takes part in the match, so the same link at a different position does
            // not match.
            if(first.ProcessOrder != second.ProcessOrder) 
                return false;
            return true;
            #endregion
        }
    }
}
