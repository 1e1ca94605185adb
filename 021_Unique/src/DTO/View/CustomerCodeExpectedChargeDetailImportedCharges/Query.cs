/*
 * Binds CommonQuery to this view's DTOBasic so callers get a typed query object.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CustomerCodeExpectedChargeDetailImportedCharges
{
     /// <summary>
     /// Its empty constructor adds nothing beyond CommonQuery's.
     /// </summary>
     public class Query : CommonQuery<DTOBasic>
    {
        /// <summary>
        /// Query
        /// </summary>
        public Query()
        {
            
        }
    }
}
