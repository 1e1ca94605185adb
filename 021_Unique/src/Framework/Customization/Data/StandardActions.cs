using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Bindable;
using Unique.Framework.Orders.Data.BoundBO;

namespace Unique.Framework.Customization.Data
{
    /// <summary>
    /// Applies the administrators' field customizations (FieldCustomization) to a bound object.
    /// </summary>
    public static class StandardActions
    {
        /// <summary>
        /// An order's fields take the name that a FieldCustomization row of the same Table_Name and
        /// Original_Field_Name gives them (Custom_Field_Name, when not blank). Other bound objects hold
        /// no customizable fields.
        /// </summary>
        public static void LoadAllCustomization(IBindingMaster bto)
        {
            Order order = bto as Order;
            if (order == null || order.Fields.Count == 0)
                return;

            var names = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var tableName in order.Fields.Select(f => f.Row.TableName).Distinct(StringComparer.OrdinalIgnoreCase))
            {
                foreach (DTO.Table.FieldCustomization.DTOBasic custom in DTO.Table.FieldCustomization.Query.List(tableName, DTO.Table.FieldCustomization.SchemaDef.FdTableName))
                {
                    if (!string.IsNullOrWhiteSpace(custom.CustomFieldName))
                        names[custom.TableName + "." + custom.OriginalFieldName] = custom.CustomFieldName;
                }
            }

            foreach (OrderFieldValue field in order.Fields)
            {
                string name;
                if (names.TryGetValue(field.Row.TableName + "." + field.Row.StandardFieldName, out name))
                    field.Label = name;
            }
        }
    }
}
