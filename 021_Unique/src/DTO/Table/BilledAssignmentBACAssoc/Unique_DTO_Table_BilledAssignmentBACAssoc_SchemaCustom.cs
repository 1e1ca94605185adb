/*
 * Extends SchemaName for the billed-assignment interfaces. It reports the item type
 * Billing_Account, names BilledAssignmentGUID as the column to join on, and names
 * BillingAccountGUID as the record's own key, each honouring includeTableName.
 */
using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;


using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BilledAssignmentBACAssoc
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
        return Unique.DTO.Table.BilledAssignment.ItemType.Billing_Account;
    }
                              
    public string BilledAssignmentJoinField( bool includeTableName = false )
    {
        // Called with true, this gives "BilledAssignmentBACAssoc.BilledAssignmentGUID".
        return this.FnBilledAssignmentGUID( includeTableName );
    }

    public string FnRecordGUID( bool includeTableName = false )
    {
        // The record key is the billing-account side, which is also the DTO's primary key.
        return this.FnBillingAccountGUID( includeTableName );
    }

}//SchemaCustom


}//namespace
