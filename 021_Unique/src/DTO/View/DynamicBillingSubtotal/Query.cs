using System;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.View.DynamicBillingSubtotal;
using Unique.Utilities;

namespace Unique.DTO.View.DynamicBillingSubtotal {
/// <summary>
/// Object holds the necessary criteria for Querying a(n) DynamicBillingSubtotal
/// </summary>
public class Query: CommonQuery<DTOBasic>
{
   /// <summary>
   /// Adds nothing to its base. Criteria come from CommonQuery, typed to this namespace's DTOBasic.
   /// </summary>
   public Query(): base() {
}
} //End of Class Query

}	//End of Namespace
