/*
 * Code-behind whose DataContext carries a SchemaViewModel that BindData creates from a DTOBasic.
 * The ViewModel property is private, so outside code can set the model only through BindData.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.DTO.Table.SystemMetadataMain;

namespace Unique.CAIRS.WPF.Areas.MetaUI
{
    /// <summary>
    /// Interaction logic for SchemaRootConfigControl.xaml
    /// </summary>
    public partial class SchemaRootConfigControl : UserControl
    {
        public SchemaRootConfigControl()
        {
            InitializeComponent();
        }


        SchemaViewModel ViewModel
        {
            get
            {
                return (SchemaViewModel)this.DataContext;
            }
            set
            {
                this.DataContext = value;
            }
        }

        /// <summary>
        /// Each call swaps in a new view model.
        /// </summary>
        public void BindData(DTOBasic dtoMeta)
        {
            ViewModel = new SchemaViewModel(dtoMeta);
        }

    }
}
