/*
 * Declares an empty query type that takes all its behaviour from CommonQuery, specialised to
 * HardwareSimpleList rows (DTOBasic).
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.SqlTypes;
using System.Data.SqlClient;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.HardwareSimpleList {
    public class Query : CommonQuery<DTOBasic> {



    }
}
