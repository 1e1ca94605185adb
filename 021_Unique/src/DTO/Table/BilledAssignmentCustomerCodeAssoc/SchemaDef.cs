using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentCustomerCodeAssoc
{        
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaDef
{
    /// <summary>
    /// Consts are inlined into callers at compile time, so a rename needs dependents rebuilt.
    /// Values must match the Column and TableName attributes.
    /// </summary>
    public const string TableOrViewName = "BilledAssignmentCustomerCodeAssoc";
    public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
    public const string FdCustomerCodeGUID = "CustomerCodeGUID";

}//SchemaDef


}//namespace
