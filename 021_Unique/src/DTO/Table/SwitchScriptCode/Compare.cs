/*
 * Treats two SwitchScriptCode records as matching when their ScriptGUID values are equal; CodeBody
 * is not compared.
 */
namespace Unique.DTO.Table.SwitchScriptCode
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            #region automatically generated coding 
            if(first.ScriptGUID != second.ScriptGUID)
                return false;
            #endregion
            return true;
        }
    }
}
