/*
 * Decides whether two AliFileTransferLog rows hold equal values by comparing all five mapped
 * properties in turn, returning false at the first one that differs.
 */
using System;

namespace Unique.DTO.Table.AliFileTransferLog
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.Guid != second.Guid)
                return false;
            if (first.AliFileTransferGUID != second.AliFileTransferGUID)
                return false;
            if (first.DateTime != second.DateTime)
                return false;
            if (first.LogType != second.LogType)
                return false;
            if (first.Messages != second.Messages)
                return false;
            return true;
        }
    }
}
