/*
 * A logger with a single parameterless LogAction call, so whatever it logs must come from the
 * implementing object's own state.
 */
using System.ComponentModel.DataAnnotations;
using System.Web;
using System.Web.Http;
using System.Web.Http.Filters;
using System.Web.Http.Results;
using System.Web.Routing;
using Unique.Framework.Dropdown.Data;
using Unique.Meta;

namespace Unique.Framework.Logging.Data
{
    public interface IStandardLogger
    {
        void LogAction();
    }
}
