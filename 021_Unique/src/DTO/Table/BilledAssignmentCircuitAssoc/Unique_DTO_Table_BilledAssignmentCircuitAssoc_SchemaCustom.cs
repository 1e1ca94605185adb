/*
 * Extends SchemaName for the billed-assignment interfaces. It reports the item type Circuit, names
 * BilledAssignmentGUID as the column to join on, and names CircuitGUID as the record's own key,
 * each honouring includeTableName.
 */
using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;


using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BilledAssignmentCircuitAssoc
{        
/// <summary>
/// Declared inside this namespace, so it is a distinct type from same-named interfaces in other
/// namespaces.
/// </summary>
public interface ISchemaBillAssignAssocItemTable
{
    Unique.DTO.Table.BilledAssignment.ItemType BillableItemType();
        
    /// <summary>
    /// Calls through the interface use this default of false, so leaving out the argument yields an
    /// unqualified name.
    /// </summary>
    string BilledAssignmentJoinField( bool includeTableName = false );

    string FnRecordGUID( bool includeTableName = false );    
}//ISchemaBillAssignAssocItemTable




// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaCustom: SchemaName, IRecordBilledAssignmentSchemaName, ISchemaBillAssignAssocItemTable
{
    public Unique.DTO.Table.BilledAssignment.ItemType BillableItemType()
    { 
        return Unique.DTO.Table.BilledAssignment.ItemType.Circuit;
    }
                              
    public string BilledAssignmentJoinField( bool includeTableName = false )
    {
        // Called with true, this gives "BilledAssignmentCircuitAssoc.BilledAssignmentGUID".
        return this.FnBilledAssignmentGUID( includeTableName );
    }

    public string FnRecordGUID( bool includeTableName = false )
    {
        // The record key is the circuit side, which is also the DTO's primary key.
        return this.FnCircuitGUID( includeTableName );
    }

}//SchemaCustom


}//namespace
