/*
 * Builds SQL text by replacing a field-list placeholder with the fields held in a QuerySet. Each
 * QueryField gives a name, an alias and an optional expression in which a single-field placeholder
 * stands for the name.
 */
using System;
using Unique.Cairs.ComponentModel;
using System.Collections.Generic;
using System.Text;
using Unique.Cairs.ComponentModel.Security.DataContainers;
using Unique.Cairs.ComponentModel.Data.Modifiers;
using Unique.Cairs.ComponentModel.Data.Enums;

namespace Unique.Snare.Navigation.Model.Query
{
    /// <summary>
    /// Placeholder tokens: FieldList is expanded by QuerySet, and SingleFieldName is replaced
    /// inside a field expression.
    /// </summary>
    public class Keys
    {
        public const string FieldList = "@QueryFieldList";
        public const string SingleFieldName = "@QuerySingleFieldName";
    }

    public class ListQueryForModel<LQ> where LQ : IListQuery, new()
    {
    }

    public class QuerySet
    {
        private string m_queryText;

        public QuerySet()
        {
            Fields = new List<QueryField>();
        }

        public List<QueryField> Fields { get; private set; }

        /// <summary>
        /// The placeholder is expanded when the value is assigned, so Fields must be filled first;
        /// later changes to Fields do not update QueryText.
        /// </summary>
        public string QueryText
        {
            get
            {
                return m_queryText;
            }

            set
            {
                m_queryText = DoQueryReplacements(value);
            }
        }

        private string DoQueryReplacements(string value)
        {
            return ReplaceQueryFieldList(value);
        }

        private string ReplaceQueryFieldList(string value)
        {
            // Text without the placeholder is returned unchanged, even when Fields is empty.
            if (!value.Contains(Keys.FieldList))
                return value;

            StringBuilder sbQueryField = new StringBuilder();

            foreach (QueryField field in Fields)
            {
                if (sbQueryField.Length > 0)
                {
                    sbQueryField.Append(", \r\n");
                }

                if (!String.IsNullOrEmpty(field.Expression))
                {
                    sbQueryField.Append(field.Expression.Replace(Keys.SingleFieldName, field.FieldName));
                }
                else
                {
                    sbQueryField.Append(field.FieldName);
                }
                sbQueryField.Append(" AS "); sbQueryField.Append(field.Alias);
            }

            // Reached only when the placeholder is present but no fields produced any text.
            if (sbQueryField.Length == 0)
            {
                throw new ApplicationException("Fields must be populated before QueryText is Set.");
            }

            return value.Replace(Keys.FieldList, sbQueryField.ToString());
        }
    }

    public class QueryTable
    {  
    }

    public class QueryField
    {
        public QueryField()
        { }

        /// <summary>
        /// Uses an empty expression, so the field is written as its plain name.
        /// </summary>
        public QueryField(string p_fieldName, string p_alias)
            : this(p_fieldName, p_alias, string.Empty)
        { }

        public QueryField(string p_fieldName, string p_alias, string p_expression)
        {
            FieldName = p_fieldName;
            Alias = p_alias;

            Expression = p_expression;
        }

        public string FieldName { get; set; }

        public string Alias { get; set; }

        public string Expression { get; set; }
    }
}
