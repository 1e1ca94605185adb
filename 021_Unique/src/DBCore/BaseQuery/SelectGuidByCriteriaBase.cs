using System;
using System.Collections.Generic;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DBCore.BaseQuery
{
    /// <summary>
    /// A query that selects one GUID column. A subclass gives the SELECT and FROM, and the WHERE
    /// unless the query info's search group (the criteria) serves; LoadAsHashSetBase runs it and
    /// returns each GUID once. The command is built when the query is created.
    /// </summary>
    public abstract class SelectGuidByCriteriaBase : BaseCommand
    {
        protected override bool AutoInitCommand
        {
            get { return true; }
        }

        protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
        {
            ConfigureBuilder_AddSelectAndFrom(sqlBuilder);
            ConfigureBuilder_AddWhere(sqlBuilder);
        }

        protected abstract void ConfigureBuilder_AddSelectAndFrom(ICommandBuilder sqlBuilder);

        protected virtual void ConfigureBuilder_AddWhere(ICommandBuilder sqlBuilder)
        {
            AddWhere(sqlBuilder);
        }

        /// <summary>
        /// The first column of every row; NULLs are left out.
        /// </summary>
        protected HashSet<Guid> LoadAsHashSetBase()
        {
            HashSet<Guid> result = new HashSet<Guid>();
            using (DbDataReader reader = ExecuteReader())
            {
                while (reader.Read())
                {
                    if (!reader.IsDBNull(0))
                        result.Add(reader.GetGuid(0));
                }
            }
            return result;
        }
    }
}
