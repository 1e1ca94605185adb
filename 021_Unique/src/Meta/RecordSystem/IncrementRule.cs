/*
 * Computes the next number for a counter column. It reads every value of the rule's FieldName in
 * its ParentTable for rows whose QueryFieldName equals the given value, and returns one more than
 * the largest. The static IncrementField is the only entry point, and each call builds a fresh
 * instance, so nothing is kept between calls.
 */
namespace Unique.Meta.RecordSystem
{
    #region Using Directives

    using Lib.NPoco;
    using System;
    using System.Collections.Generic;
    using System.Data.Common;
    using System.Linq;
    using Unique.Meta.BaseRule;
    using Unique.Meta.DataAccessObjects;
    using Unique.Lib.Model.Global;
    using Unique.Meta.Enums;
    using Unique.Utilities;

    #endregion

    public class IncrementRule
    {
        private RuleDefinition _Rule { get; set; }
        private string _QueryFieldValue { get; set; }
        private int _IncrementValue { get; set; }

        /// <summary>
        /// Used by Rule Execute Method
        /// </summary>
        /// <param name="rule">Rule Parameters</param>
        /// <param name="queryFieldValue">Linking Guid to the Record</param>
        /// <returns>IncrementValue</returns>
        public static int IncrementField(RuleDefinition rule, string queryFieldValue)
        {
            IncrementRule increment = new IncrementRule(rule, queryFieldValue);
            increment.IncrementField();
            return increment._IncrementValue;
        }
        
        private IncrementRule(RuleDefinition rule, string queryFieldValue)
        {
            _Rule = rule;
            _QueryFieldValue = queryFieldValue;
            _IncrementValue = 0;
        }

        /// <summary>
        /// Starts from 0, keeps any value at least as large as the current one, then adds one. For
        /// example, values 3, 7, 5 give 8; no rows give 1; only negative values also give 1.
        /// </summary>
        private void IncrementField()
        {
            List<int> values = GetPrecedenceLevels();
            foreach (int value in values)
                if (value >= _IncrementValue)
                {
                    _IncrementValue = value;
                }
            _IncrementValue += 1;
        }

        private List<int>GetPrecedenceLevels()
        {
            // Table and column names come from the rule and are placed in the SQL text; only the
            // query value is a parameter.
            Sql query = Sql.Builder.Append(" SELECT " + _Rule.GetStringValue("FieldName") + " FROM " + _Rule.GetStringValue("ParentTable") +
                " WHERE " + _Rule.GetStringValue("QueryFieldName") + " = @0 ", _QueryFieldValue);
            var list = DatabaseCalls.GenericFetch<int>(query, false);
           
            return list;
        }
    }
}
