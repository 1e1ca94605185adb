using System;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.View.DynamicBillingInvoiceDiscrepancies;
using Unique.Utilities;

namespace Unique.DTO.View.DynamicBillingInvoiceDiscrepancies {
/// <summary>
/// Object holds the necessary criteria for Querying a(n) DynamicBillingInvoiceDiscrepancies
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
