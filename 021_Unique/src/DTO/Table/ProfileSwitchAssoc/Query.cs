using CAIRS.ASI;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.Model;
using Unique.CoreBase.Root.BusinessLogic.Common;
using Unique.CoreBase.Root.BusinessLogic.DataAccess;
using Unique.CoreBase.Root.DAO.Reflection;           
using Unique.CoreBase.Data.DAO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAOQueryAndCommand; 
using Unique.CoreBase.Root.DAO.QueryAndCommand;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore.DAOQuery;
using Unique.CoreBase.Root.DAO;
using Unique.CoreBase.Data.Common;
using Unique.CoreBase.DTO;
using Unique.CoreBase.BusinessLogic;
using Unique.CoreBase.BusinessLogic.Common;
using Unique.CoreBase.BusinessLogic.DataAccess;
using System.Web;
using Unique.CQM.Model;
using Unique.CoreBase.Root.BusinessLogic;
using Unique.CAIRS.Common.Schema.Interfaces;

using Unique.UOM.Constants;
using Unique.CoreBase.Root.SystemOption;
using HtmlAgilityPack;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using DocumentFormat.OpenXml.Presentation;
using System.Web.UI;

namespace Unique.DTO.Table.ProfileSwitchAssoc
{
    /// <summary>
    /// Query helper for the profile switch association records. It adds only the static factory
    /// below to what CommonTableQuery already provides.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery on every call, so callers never share helper state.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
