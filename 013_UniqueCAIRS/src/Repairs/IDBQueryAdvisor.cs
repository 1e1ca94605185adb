using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.CUtil.Data;
using Unique.Utilities;

namespace Unique.CUtil.Data
{
    /// <summary>
    /// The comparison operators that a query condition names (the repairs' SET and WHERE
    /// expressions).
    /// </summary>
    internal interface IDBQueryAdvisor
    {
        public enum Operator
        {
            Equals
        }
    }
}

namespace Unique.CAIRS
{
    /// <summary>
    /// ICommandBuilder expressions given as a schema field and an IDBQueryAdvisor.Operator: the
    /// field's column name and the operator's SQL text go to the builder's string overloads, the
    /// value as a parameter.
    /// </summary>
    internal static class CommandBuilderOperatorExtensions
    {
        public static int? AddSQLSetExpression(this ICommandBuilder builder, DBField field, IDBQueryAdvisor.Operator op, object value, DbType dataType)
        {
            return builder.AddSQLSetExpression(field.PermName, SqlText(op), value, dataType);
        }

        public static int? AddSQLExpression(this ICommandBuilder builder, DBField field, IDBQueryAdvisor.Operator op, object value, DbType dataType)
        {
            return builder.AddSQLExpression(field.PermName, SqlText(op), value, dataType);
        }

        private static string SqlText(IDBQueryAdvisor.Operator op)
        {
            switch (op)
            {
                case IDBQueryAdvisor.Operator.Equals:
                    return "=";
                default:
                    throw new ArgumentOutOfRangeException(nameof(op), op, "No SQL text for this operator.");
            }
        }
    }
}
