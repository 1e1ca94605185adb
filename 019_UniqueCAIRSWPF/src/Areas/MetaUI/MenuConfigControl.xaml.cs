/*
 * Code-behind for a WPF user control whose DataContext holds a MenuConfigViewModel built from a
 * DTOBasic metadata object. Callers pass the metadata to BindData, and the control's bindings then
 * read the view model from DataContext.
 */
using Meta.Attribute.Model.Tabular;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.Common.MetaUI;
using Unique.CAIRS.Common.TableMetadata;
using Unique.CAIRS.ModuleInterface;
using Unique.CAIRS.WPF.Element;
using Unique.Collections;
using Unique.CoreBase;
using Unique.CoreBase.Model;
using Unique.DTO;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Meta;

namespace Unique.CAIRS.WPF.Areas.MetaUI
{
    /// <summary>
    /// Interaction logic for MenuConfigControl.xaml
    /// </summary>
    public partial class MenuConfigControl : UserControl
    {
        public MenuConfigControl()
        {
            InitializeComponent();

        }

        /// <summary>
        /// Reads and writes DataContext directly. The getter returns null before BindData runs and
        /// throws InvalidCastException if DataContext holds any other type.
        /// </summary>
        public MenuConfigViewModel ViewModel
        {
            get
            {
                return (MenuConfigViewModel)this.DataContext;
            }
            set
            {
                this.DataContext = value;
            }
        }

        /// <summary>
        /// Each call replaces the whole view model, so state held by the previous one is dropped.
        /// </summary>
        public void BindData(DTOBasic dtoMeta)
        {
            ViewModel = new MenuConfigViewModel(dtoMeta);
        }

        private void optAddChildMenu_Add(object sender, RoutedEventArgs e)
        {

        }

        private void optAddView_Click(object sender, RoutedEventArgs e)
        {
          
        }
    }
}
