using System.Data.Common;

using Unique.Utilities.SQLBuilder;
using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Util;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DB;
using Unique.CoreBase.Root.DAOCore.DAONPoco;
using Unique.CoreBase.Db;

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
