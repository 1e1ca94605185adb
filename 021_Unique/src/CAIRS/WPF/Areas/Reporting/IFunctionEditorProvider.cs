/*
 * Exposes a read-write FunctionEditManager together with the AvailableField it works on.
 */
using Unique.CAIRS.WPF.Element;
namespace Unique.CAIRS.WPF.Areas.Reporting
{
    public interface IFunctionEditorProvider
    {
        FunctionEditManager FunctionEditor { get; set; }

        Unique.Meta.Report.ViewModel.AvailableField Field { get; set; }
    }
}
