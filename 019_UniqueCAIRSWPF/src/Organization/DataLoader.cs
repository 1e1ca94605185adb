using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.Utilities;
using OrgDTO = Unique.DTO.Table.OrgData.DTOBasic;

namespace Unique.CAIRS.WPF.Organization
{
    /// <summary>
    /// Loads the organization tree for TreeSearchControl through "Organization.LIST.All" (the list
    /// the client's org chart builds from).
    /// </summary>
    public class DataLoader
    {
        /// <summary>
        /// Returns the model at once, with IsLoading set; its Roots are filled when the server answers.
        /// </summary>
        public TreeViewModel LoadAsync()
        {
            var model = new TreeViewModel { IsLoading = true };
            var modelState = new ModelState("Organization.LIST.All");
            WinController.TransferControlAsync(ref modelState, (sender, loaded) =>
            {
                var ds = loaded.GetValueFromHash<DataSet>("DataSet");
                var transfer = new TransferFromDataSet<OrgDTO>();
                model.Load(ds == null ? new System.Collections.Generic.List<OrgDTO>() : transfer.TransferFromDataSet(ds));
            });
            return model;
        }
    }
}
