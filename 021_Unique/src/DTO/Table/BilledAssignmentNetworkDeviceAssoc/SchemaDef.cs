using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentNetworkDeviceAssoc
{      
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaDef
{
    /// <summary>
    /// Const strings are copied into calling assemblies at compile time, so a change here needs
    /// those rebuilt. Values must match the Column and TableName attributes.
    /// </summary>
    public const string TableOrViewName = "BilledAssignmentNetworkDeviceAssoc";
    public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
    public const string FdNetworkDeviceGUID = "NetworkDeviceGUID";

}//SchemaDef


}//namespace
