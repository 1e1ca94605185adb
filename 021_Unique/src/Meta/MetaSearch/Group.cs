using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Unique.Meta.Menu;
using UtilitySearch = Unique.Utilities.Search;

namespace Unique.Meta.MetaSearch
{
    /// <summary>
    /// A stored search: its items and nested groups joined by SearchOperator (" AND " or " OR ").
    /// </summary>
    public class Group
    {
        public Group(string searchOperator)
        {
            SearchOperator = searchOperator;
            Items = new List<Item>();
            Groups = new List<Group>();
        }

        public string SearchOperator { get; set; }

        public List<Item> Items { get; set; }

        public List<Group> Groups { get; set; }

        public void AddItem(Item item)
        {
            Items.Add(item);
        }

        /// <summary>
        /// The stored form of a search built on the client. Conditions on a field that one of the
        /// view's security limits restricts are left out: the limit applies them for each user.
        /// Null gives null.
        /// </summary>
        public static Group NewFromUtilitySearch(UtilitySearch.Group search, List<SecurityMenuLimitAssociation> securityLimits)
        {
            if (search == null) return null;

            var limitedFields = new HashSet<string>(
                (securityLimits ?? new List<SecurityMenuLimitAssociation>()).Select(limit => limit.RelatedFieldName).Where(name => name != null),
                StringComparer.OrdinalIgnoreCase);

            return FromUtilityGroup(search, limitedFields);
        }

        private static Group FromUtilityGroup(UtilitySearch.Group search, HashSet<string> limitedFields)
        {
            var result = new Group(search.get_SearchOperator(true));
            foreach (UtilitySearch.Item searchItem in search.Items)
            {
                if (limitedFields.Contains(searchItem.FieldName)) continue;

                object value = searchItem.ParameterValue;
                bool isNull = value == null || value == DBNull.Value;
                result.AddItem(new Item
                {
                    Table = searchItem.TableName,
                    Field = searchItem.FieldName,
                    SearchType = searchItem.SearchOperator,
                    IsNull = isNull,
                    Value = isNull ? null : Convert.ToString(value, CultureInfo.InvariantCulture),
                    DataType = searchItem.ParameterDataType.ToString(),
                    CompareTable = searchItem.CompareToFieldTableName,
                    CompareField = searchItem.CompareToFieldNameInView
                });
            }
            foreach (UtilitySearch.Group childGroup in search.Groups.OfType<UtilitySearch.Group>())
            {
                result.Groups.Add(FromUtilityGroup(childGroup, limitedFields));
            }
            return result;
        }
    }
}
