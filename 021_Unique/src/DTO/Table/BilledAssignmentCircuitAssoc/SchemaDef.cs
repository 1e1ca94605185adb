using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentCircuitAssoc
{        
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaDef
{
    /// <summary>
    /// Const values are compiled into callers, so rebuild dependents after a change. Values must
    /// match the attribute names in DTOBasic.
    /// </summary>
    public const string TableOrViewName = "BilledAssignmentCircuitAssoc";
    public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
    public const string FdCircuitGUID = "CircuitGUID";

}//SchemaDef


}//namespace
