/*
 * Specialises BaseCustom with one DTO type for both type parameters, forwarding the table name and
 * the user's privileges to its constructor.
 */
using Unique.DTO.Table;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Meta.Package.Data;
using Unique.Utilities;

namespace Unique.Meta.Custom
{
    public class CopyRecord<DtoType> : BaseCustom<DtoType,DtoType>
    {
        public CopyRecord(string tableName, UserPrivileges userPrivs) : base(tableName, userPrivs)
        { }
    }
}
