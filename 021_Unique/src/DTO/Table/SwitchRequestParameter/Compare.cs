/*
 * Reports whether two SwitchRequestParameter records are equal on RequestGUID, ParameterName and
 * ParameterValue, returning false at the first field that differs.
 */
namespace Unique.DTO.Table.SwitchRequestParameter
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            #region automatically generated coding 
            if(first.RequestGUID != second.RequestGUID)
                return false;
            if(first.ParameterName != second.ParameterName)
                return false;
            if(first.ParameterValue != second.ParameterValue)
                return false;
            return true;
            #endregion
        }
    }
}
