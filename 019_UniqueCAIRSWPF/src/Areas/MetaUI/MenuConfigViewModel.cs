using Unique.DTO.Table.SystemMetadataMain;
using Unique.Meta.Menu;

namespace Unique.CAIRS.WPF.Areas.MetaUI
{
    /// <summary>
    /// A stored menu (a SystemMetadataMain row of the menu category) as the metadata screen shows it:
    /// the row, and its standard JSON read as the menu it describes.
    /// </summary>
    public class MenuConfigViewModel
    {
        public MenuConfigViewModel(DTOBasic dtoMeta)
        {
            Data = dtoMeta;
            Standard = string.IsNullOrEmpty(dtoMeta?.JSONStandard)
                ? new StandardMenuItem()
                : Unique.Meta.Util.Builder.DeserializeObject<StandardMenuItem>(dtoMeta.JSONStandard);
        }

        /// <summary>The metadata row the model was made from.</summary>
        public DTOBasic Data { get; private set; }

        /// <summary>The menu the row's standard JSON describes.</summary>
        public StandardMenuItem Standard { get; private set; }
    }
}
