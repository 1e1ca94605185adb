using Unique.Framework.Orders.CustomBO.Component.Model;
using Unique.Utilities;

namespace Unique.Framework.Orders.CustomBO.Component.MVP
{
    /// <summary>
    /// The view that shows an order's components: binds to the loaded ModelState and returns the
    /// ComponentMain it shows.
    /// </summary>
    public interface IComponentView
    {
        ComponentMain BindModel(ModelState p_modelState);
    }
}
