using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

// Do not rename namespace since it's linked to type info in the database
namespace Unique.DTO.Table.SwitchHuntGroupMemberDataSyncHiPath
{
// This class was auto-generated
public partial class Query    : CommonTableQuery<DTOBasic>
{
    /// <summary>
    /// Builds a fresh helper on every call, bound to this table's DTOBasic and SchemaName. Nothing
    /// is cached between calls.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
        return new InstanceTableQuery<DTOBasic, SchemaName>();
    }

    //==========================================================================
    //Add your code to this part of the class...
    
    //==========================================================================
}
}
