using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;


using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.AuthorizationCode
{      
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaCustom: SchemaName, IRecordBilledAssignmentSchemaName
{
    public Unique.DTO.Table.BilledAssignment.ItemType BillableItemType()
    { 
        // No billable item type applies here, so Undefined is returned.
        return Unique.DTO.Table.BilledAssignment.ItemType.Undefined;
    }
                              
    /// <summary>
    /// Returns a quoted SQL string literal, not a column, and ignores includeTableName. In SQL it
    /// yields the constant text Auth Code on every row.
    /// </summary>
    public string BilledAssignmentJoinField( bool includeTableName = false )
    {
        return "'Auth Code'";
    }

    public string FnRecordGUID( bool includeTableName = false )
    {
        return this.FnGUID( includeTableName );
    }

}//SchemaCustom


}//namespace
