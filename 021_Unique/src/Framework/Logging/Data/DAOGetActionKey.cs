using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.ActionKeyDefinition;

namespace Unique.Framework.Logging.Data
{
    /// <summary>
    /// Selects the definition (ActionKeyDefinition row) of an action key.
    /// </summary>
    public class DAOGetActionKey : BaseManagedQuery<DTOBasic>
    {
        int m_posActionKey;

        protected override bool AutoInitCommand
        {
            get { return true; }
        }

        protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
        {
            SchemaName schema = new SchemaName();

            this.AddSelectClause(sqlBuilder);
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText(TableOrViewName());
            sqlBuilder.AddWhereClause();
            m_posActionKey = sqlBuilder.AddSQLExpression(schema.FnActionKey(true), "=", string.Empty, DbType.String).Value;
        }

        /// <summary>
        /// The action key's definition, or null when the key has none.
        /// </summary>
        public DTOBasic GetActionGuid(string actionKey)
        {
            m_dbCommand.Parameters[m_posActionKey].Value = actionKey;
            return TryLoadFirst();
        }
    }
}
