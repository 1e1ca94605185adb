using System.ComponentModel.DataAnnotations;
using System.Web;
using System.Web.Http;
using System.Web.Http.Filters;
using System.Web.Http.Results;
using System.Web.Routing;
using Unique.MetaShared;
using Unique.Framework.DataAccess.Service;
using Unique.Framework.Dropdown.Data;
using Unique.Framework.Services;
using Unique.Meta;
using Unique.Meta.SystemDefinition;
using Unique.Meta.UserData;
using Unique.Utilities.EnumHelpers;
using Unique.Utilities.ProvenFileSystem;

namespace Unique.Framework.Logging.Data
{
    public interface IStandardLogger
    {
        /// <summary>
        /// Takes no arguments, so the implementer must hold whatever it logs.
        /// </summary>
        void LogAction();
    }
}
