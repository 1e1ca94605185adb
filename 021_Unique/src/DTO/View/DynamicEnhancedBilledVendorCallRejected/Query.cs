using System;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.View.DynamicEnhancedBilledVendorCallRejected;
using Unique.Utilities;

namespace Unique.DTO.View.DynamicEnhancedBilledVendorCallRejected {
/// <summary>
/// Object holds the necessary criteria for Querying a(n) DynamicEnhancedBilledVendorCallRejected
/// </summary>
public class Query: CommonQuery<DTOBasic>
{
   /// <summary>
   /// Adds nothing to its base. Query criteria come from CommonQuery, typed to the DTOBasic of this
   /// namespace.
   /// </summary>
   public Query(): base() {
}
} //End of Class Query

}	//End of Namespace
