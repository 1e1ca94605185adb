/*
 * Binds the generic CommonQuery to this view's DTOBasic row type. The parameterless constructor
 * only runs the base constructor.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.FundedProgramDynamicBillingFB60 {
	public class Query: CommonQuery <DTOBasic> {

        #region GetRecords

		public Query () : base() {
            // Nothing to do.
		}
        
        #endregion
        #region GetSingleValues

        #endregion
        #region GetAggregatedValue
        #endregion

    }
   

}
