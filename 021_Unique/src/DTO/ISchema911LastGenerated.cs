/*
 * An IDTOBase with TableOrViewName and four string members for GUID, directory line, function code
 * and interface GUID, each taking includeTableName.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO
{
    public interface ISchema911LastGenerated : IDTOBase
    {
        string TableOrViewName();

        string FnGUID(bool includeTableName = false);

        string FnDirectoryLineGUID(bool includeTableName = false);

        string FnFunctionCode(bool includeTableName = false);

        string FnInterface911GUID(bool includeTableName = false);
    }
}
