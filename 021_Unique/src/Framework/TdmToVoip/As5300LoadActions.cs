/*
 * Loads one AS5300 phone DTO by its GUID alone through the common DAO single-row query and returns
 * it unchanged.
 */
using System;
using Unique.DTO.Table.AS5300Phone;


namespace Unique.Framework.TdmToVoip
{
    public static class As5300LoadActions
    {
        public static DTOBasic GetAs5300PhoneDtoBasicByDnAndSwitchGuid(Guid as5300PhoneGuid)
        {
            var as5300 = Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>.Single(as5300PhoneGuid);
            return as5300; 
        }
    }
}
