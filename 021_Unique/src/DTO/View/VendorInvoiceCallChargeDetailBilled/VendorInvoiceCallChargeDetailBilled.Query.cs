/*
 * Specializes the generic CommonQuery base for DTOBasic rows, adding only a parameterless
 * constructor.
 */
#region

using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;
using Unique.CoreBase.DTO;
using Unique.CoreBase;

#endregion

// ReSharper disable once CheckNamespace
namespace Unique.DTO.View.VendorInvoiceCallChargeDetailBilled {
    public class Query : CommonQuery<DTOBasic> {

        #region Funcs

        public Query() { }

        #endregion
    }
}
