/*
 * Gives the ProfileSwitchAssoc table a CommonTableQuery over its DTOBasic, and a GetHelper that
 * returns a new InstanceTableQuery typed with DTOBasic and SchemaName on each call.
 */
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using System.Web;

using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI;

namespace Unique.DTO.Table.ProfileSwitchAssoc
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
