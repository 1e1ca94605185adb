using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.FieldCustomization;

namespace Unique.Framework.FieldCustomization.Data
{
    /// <summary>
    /// Finds the customization (FieldCustomization row) of a table's field: the table's own row,
    /// else the row that holds everywhere (no table name). With createIfMissing a row for the
    /// table's field is inserted when there is neither, so callers that store its GUID get one.
    /// </summary>
    public class ResolveFieldCustomizationCommand : BaseManagedQuery<DTOBasic>
    {
        /// <summary>
        /// Parameter indexes recorded by ConfigureBuilder; every Load writes its values through them.
        /// </summary>
        int m_posFieldName;
        int m_posTableName;
        StandardInsert<DTOBasic> m_insert;

        public ResolveFieldCustomizationCommand() { }

        public ResolveFieldCustomizationCommand(IConnectionManager cnx)
            : base(cnx, null) { }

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
            m_posFieldName = sqlBuilder.AddSQLExpression(schema.FnOriginalFieldName(true), "=", string.Empty, DbType.String).Value;
            sqlBuilder.AddAndClause();
            sqlBuilder.AddRawSQLText("(");
            m_posTableName = sqlBuilder.AddSQLExpression(schema.FnTableName(true), "=", string.Empty, DbType.String).Value;
            sqlBuilder.AddOrClause();
            sqlBuilder.AddSQLNullExpression(schema.FnTableName(true), "IS");
            sqlBuilder.AddOrClause();
            sqlBuilder.AddRawSQLText(schema.FnTableName(true) + " = ''");
            sqlBuilder.AddRawSQLText(")");
            // The table's own row sorts before the everywhere row (empty or NULL table name).
            sqlBuilder.AddOrderByClause();
            sqlBuilder.AddRawSQLText(schema.FnTableName(true) + " DESC");
        }

        /// <summary>
        /// The field's customization. When there is none, a new row for the table's field whose
        /// custom name is the field name: inserted with createIfMissing, otherwise not stored.
        /// </summary>
        public DTOBasic Load(string tableName, string fieldName, bool createIfMissing)
        {
            m_dbCommand.Parameters[m_posFieldName].Value = fieldName;
            m_dbCommand.Parameters[m_posTableName].Value = tableName ?? string.Empty;

            DTOBasic dto = TryLoadFirst();
            if (dto != null) return dto;

            dto = NewDTO();
            dto.GUID = Guid.NewGuid();
            dto.TableName = tableName;
            dto.OriginalFieldName = fieldName;
            dto.CustomFieldName = fieldName;
            if (createIfMissing)
            {
                if (m_insert == null) m_insert = new StandardInsert<DTOBasic>(ConnectionManager);
                m_insert.Insert(dto);
            }
            return dto;
        }

        /// <summary>
        /// The caption users see for the field: its custom name, or the field name when the
        /// customization gives none.
        /// </summary>
        public string LoadCaption(string tableName, string fieldName)
        {
            DTOBasic dto = Load(tableName, fieldName, false);
            return string.IsNullOrEmpty(dto.CustomFieldName) ? fieldName : dto.CustomFieldName;
        }

        protected override void DoDispose()
        {
            if (m_insert != null)
            {
                m_insert.Dispose();
                m_insert = null;
            }
            base.DoDispose();
        }
    }
}
