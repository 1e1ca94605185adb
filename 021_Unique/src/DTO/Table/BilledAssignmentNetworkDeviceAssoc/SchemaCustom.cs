/*
 * Extends SchemaName for IRecordBilledAssignmentSchemaName. It reports the item type
 * Network_Device, names BilledAssignmentGUID as the join column, and names NetworkDeviceGUID as
 * the record key, each honouring includeTableName.
 */
using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;


using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BilledAssignmentNetworkDeviceAssoc
{      
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaCustom: SchemaName, IRecordBilledAssignmentSchemaName
{
    public Unique.DTO.Table.BilledAssignment.ItemType BillableItemType()
    { 
        return Unique.DTO.Table.BilledAssignment.ItemType.Network_Device;
    }
                              
    public string BilledAssignmentJoinField( bool includeTableName = false )
    {
        // Called with true, this gives "BilledAssignmentNetworkDeviceAssoc.BilledAssignmentGUID".
        return this.FnBilledAssignmentGUID( includeTableName );
    }

    public string FnRecordGUID( bool includeTableName = false )
    {
        // The record key here is not the DTO's primary key, which is BilledAssignmentGUID.
        return this.FnNetworkDeviceGUID( includeTableName );
    }

}//SchemaCustom


}//namespace
