/*
 * Builds column references for the BilledAssignmentCircuitAssoc link table. Each Fn method returns
 * the SchemaDef column name, prefixed with "BilledAssignmentCircuitAssoc." when includeTableName
 * is true.
 */
using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;



namespace Unique.DTO.Table.BilledAssignmentCircuitAssoc
{      
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaName
{ 
    public string TableOrViewName( )
    {
        return "BilledAssignmentCircuitAssoc";
    }
                
    /// <summary>
    /// FnBilledAssignmentGUID(true) returns "BilledAssignmentCircuitAssoc.BilledAssignmentGUID",
    /// and false returns "BilledAssignmentGUID".
    /// </summary>
    public string FnBilledAssignmentGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdBilledAssignmentGUID;

        if ( includeTableName )
        {
            r = "BilledAssignmentCircuitAssoc." + SchemaDef.FdBilledAssignmentGUID;
        }

        return r;
    }

    	

                
    /// <summary>
    /// Follows the same pattern. SchemaCustom returns this as the record's own key column.
    /// </summary>
    public string FnCircuitGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdCircuitGUID;

        if ( includeTableName )
        {
            r = "BilledAssignmentCircuitAssoc." + SchemaDef.FdCircuitGUID;
        }

        return r;
    }

    	


}//SchemaName


}//namespace
