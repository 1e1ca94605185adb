/*
 * Decides whether two SwitchRequestLog records hold the same RequestGUID, CommData, EventData and
 * TraceData.
 */
namespace Unique.DTO.Table.SwitchRequestLog
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            #region automatically generated coding 
            // Returns false at the first field that differs, and true only when all four fields
            // agree.
            if(first.RequestGUID != second.RequestGUID)
                return false;
            if(first.CommData != second.CommData)
                return false;
            if(first.EventData != second.EventData)
                return false;
            if(first.TraceData != second.TraceData)
                return false;
            return true;
            #endregion
        }
    }
}
