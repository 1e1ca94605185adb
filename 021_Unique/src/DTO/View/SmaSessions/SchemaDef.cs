/*
 * Holds the SmaSessions view name and its five column names as constants, usable wherever a
 * compile-time string is required, such as attribute arguments.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SmaSessions
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SmaSessions";
        public const string FdSessionID = "SessionID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdDate = "Date";
        public const string FdStartTime = "StartTime";
    }
}
