/*
 * Supplies field-by-field equality and a typed query helper for the CommandingOfficer namespace's
 * DTOBasic and SchemaName types.
 */
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CommandingOfficer
{
    public class Compare
    {
        /// <summary>
        /// Checks GUID, CommandingOfficer, EMailAddress and AddressGUID in that order with !=. It
        /// returns false at the first pair reported as different, and true otherwise.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CommandingOfficer != second.CommandingOfficer)
                return false;
            if (first.EMailAddress != second.EMailAddress)
                return false;
            if (first.AddressGUID != second.AddressGUID)
                return false;
            
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }






}
