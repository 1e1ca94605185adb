/*
 * Gives PortDetail rows an equality check and a query-helper entry point. Compare.IsMatch walks
 * twelve properties of two DTOBasic rows in a fixed order and reports a match only if all of them
 * are equal. Query.GetHelper returns a new InstanceTableQuery typed on DTOBasic and SchemaName.
 */
using System.Xml.Serialization;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.PortDetail
{
    public class Compare
    {
        /// <summary>
        /// Returns false at the first property whose == comparison reports a difference, starting
        /// with GUID. A null argument throws a NullReferenceException at that first access.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.PortGroupGUID != second.PortGroupGUID)
                return false;
            if (first.PortName != second.PortName)
                return false;
            if (first.CardType != second.CardType)
                return false;
            if (first.CardName != second.CardName)
                return false;
            if (first.StartOption != second.StartOption)
                return false;
            if (first.Bad != second.Bad)
                return false;
            if (first.MultiModeServiceType != second.MultiModeServiceType)
                return false;
            if (first.Reusable != second.Reusable)
                return false;
            if (first.DoNotSync != second.DoNotSync)
                return false;
            if (first.Channel != second.Channel)
                return false;
            if (first.Notes != second.Notes)
                return false;
            return true;
        }
    }
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper instance is created on every call, and nothing here caches it.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
           return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
