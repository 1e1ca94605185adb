using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentBACAssoc
{        
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaDef
{
    /// <summary>
    /// Inlined into callers at compile time, so rebuild dependents after a change. Values must
    /// equal the Column and TableName attributes.
    /// </summary>
    public const string TableOrViewName = "BilledAssignmentBACAssoc";
    public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
    public const string FdBillingAccountGUID = "BillingAccountGUID";

}//SchemaDef


}//namespace
