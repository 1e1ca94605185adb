/*
 * Compares two SwitchRequestReturnValue records field by field: RequestGUID, ReturnValue, then the
 * notification, warning and error messages. The first difference returns false.
 */
namespace Unique.DTO.Table.SwitchRequestReturnValue
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            #region automatically generated coding 
            if(first.RequestGUID != second.RequestGUID)
                return false;
            if(first.ReturnValue != second.ReturnValue)
                return false;
            if(first.NotificationMessage != second.NotificationMessage)
                return false;
            if(first.WarningMessage != second.WarningMessage)
                return false;
            // All five fields must agree, so two records that differ only in their error text do
            // not match.
            if(first.ErrorMesssage != second.ErrorMesssage)
                return false;
            return true;
            #endregion
        }
    }
}
