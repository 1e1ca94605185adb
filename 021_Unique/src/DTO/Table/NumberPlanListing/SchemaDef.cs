/*
 * Holds the NumberPlanListing table name and its column names as string constants, so attribute
 * arguments and query code elsewhere can share one spelling of each database identifier.
 */
using System.Xml.Serialization;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.NumberPlanListing
{
    public class SchemaDef
    {
        public const string TableOrViewName = "NumberPlanListing";
        public const string FdGUID = "GUID";
        public const string FdNumberPlanGUID = "NumberPlanGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdNumberType = "Number_Type";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDateLastDeleted = "Date_Last_Deleted";
    }
}
