/*
 * Loads a user-lookup row by GUID to produce a display name. ConfigureBuilder builds a single
 * query with one GUID parameter and records that parameter's position. LookupUserOrDefault sets
 * the parameter and runs the query, so the command must be configured first.
 */
using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.DTO.Table.UserLookup;

namespace Unique.Framework.Security.Data
{
public class UserReferenceLoader : BaseManagedQuery<DTOBasic>
{
    public UserReferenceLoader()
    {
    }

    public UserReferenceLoader(ArgsBaseQueryInfo p_queryInfo)
        : base(p_queryInfo)
    {
    }

    public UserReferenceLoader(ArgsBaseDataCommand e)
        : base(e, null)
    {
    }

    public UserReferenceLoader(IConnectionManager cnx)
        : base(cnx, null)
    {
    }

    public UserReferenceLoader(IDAOManager manager)
        : base(manager, null)
    {
    }

    protected override bool AutoInitCommand
    {
        get
        {
            return true;
        }
    }

    /// <summary>
    /// Index of the GUID parameter: it is built with Guid.Empty and overwritten on each lookup.
    /// </summary>
    private int m_posGuid;

    protected override void ConfigureBuilder(Unique.CoreBase.Root.DAOCore.ICommandBuilder sqlBuilder)
    {
        this.AddSelectClause(sqlBuilder);
        sqlBuilder.AddFromClause();
        sqlBuilder.AddRawSQLText(this.TableOrViewName());
        sqlBuilder.AddWhereClause();
        m_posGuid = sqlBuilder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid).Value;
    }

    public Unique.Framework.Security.Model.IDisplayUserName LookupUserOrDefault(Guid userGuid)
    {
        this.m_dbCommand.Parameters[m_posGuid].Value = userGuid;

        DTOBasic dtoLookup = this.TryLoadFirst();

        // An unknown GUID yields a placeholder row with "<Unknown>" names, so the caller gets a
        // displayable model rather than null.
        if (dtoLookup == null)
        {
            dtoLookup = this.NewDTO();
            dtoLookup.GUID = userGuid;
            dtoLookup.UserName = "<Unknown>";
            dtoLookup.FirstName = "<Unknown>";
            dtoLookup.LastName = "<Unknown>";
        }

        return new ModelUserDisplay(dtoLookup);
    }

}
}
