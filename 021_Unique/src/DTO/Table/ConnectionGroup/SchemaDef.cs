/*
 * Holds the ConnectionGroup table name and its column names as compile-time constants in
 * SchemaDef, and exposes them again through instance methods on SchemaName. Each field method can
 * prefix its name with the table name. Every constant must equal the string in the matching Column
 * attributes on DTOBasic. Both lists keep the same order, with Connection_Definition and
 * Path_Definition placed between the fifth and sixth misc columns. SchemaName is an instance type,
 * so it can serve as a generic type argument, as the Query classes of the sibling tables use their
 * own SchemaName.
 */
namespace Unique.DTO.Table.ConnectionGroup
{
    /// <summary>
    /// Because these are const, their values are copied into calling assemblies at build time, so
    /// changing one means rebuilding the callers as well as this project.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>テーブル名.</summary>
        public const string TableOrViewName = "ConnectionGroup";

        /// <summary>フィールド名.</summary>
        public const string FdGUID = "GUID";

        /// <summary>フィールド名.</summary>
        public const string FdSiteGUID = "SiteGUID";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionName = "Connection_Name";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionTypeGUID = "ConnectionTypeGUID";

        /// <summary>フィールド名.</summary>
        public const string FdBandwidth = "Bandwidth";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc1 = "Connection_Misc_1";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc2 = "Connection_Misc_2";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc3 = "Connection_Misc_3";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc4 = "Connection_Misc_4";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc5 = "Connection_Misc_5";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionDefinition = "Connection_Definition";

        /// <summary>フィールド名.</summary>
        public const string FdPathDefinition = "Path_Definition";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc6 = "Connection_Misc_6";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc7 = "Connection_Misc_7";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc8 = "Connection_Misc_8";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc9 = "Connection_Misc_9";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc10 = "Connection_Misc_10";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc11 = "Connection_Misc_11";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc12 = "Connection_Misc_12";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc13 = "Connection_Misc_13";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc14 = "Connection_Misc_14";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc15 = "Connection_Misc_15";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc16 = "Connection_Misc_16";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc17 = "Connection_Misc_17";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc18 = "Connection_Misc_18";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc19 = "Connection_Misc_19";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionMisc20 = "Connection_Misc_20";

        /// <summary>フィールド名.</summary>
        public const string FdConnectionGroupDescription = "Connection_Group_Description";
    }

    /// <summary>
    /// Every method only reads SchemaDef constants and holds no state, so two instances always give
    /// the same answers. Field methods return the bare column name by default. Passing true
    /// qualifies the name with the table name and a dot, which lets a query that joins tables
    /// sharing a column such as GUID name the right one.
    /// </summary>
    public class SchemaName
    {

        /// <summary>テーブル名.</summary>
        public string TableOrViewName()
        {
            // Returns "ConnectionGroup", the same value that every field method below uses as its
            // prefix.
            return Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName;
        }

        /// <summary>フィールド名.</summary>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() returns "GUID" and FnGUID(true) returns "ConnectionGroup.GUID". The name is
            // built with no quoting or brackets, so the caller must add any escaping its SQL
            // dialect needs.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdGUID;
            if (includeTableName)
            {
                // The concatenation runs on each call and nothing is cached. The default false
                // leaves the bare name untouched.
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            // FnSiteGUID(true) gives "ConnectionGroup.SiteGUID". Qualifying is useful here because
            // ConnectionGroupSequence also has a SiteGUID column.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionName(bool includeTableName = false)
        {
            // Returns the column spelling "Connection_Name", not the property name ConnectionName.
            // With true it becomes "ConnectionGroup.Connection_Name".
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionName;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionTypeGUID(bool includeTableName = false)
        {
            // FnConnectionTypeGUID(true) yields "ConnectionGroup.ConnectionTypeGUID". This column
            // keeps the same spelling as its DTOBasic property.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionTypeGUID;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnBandwidth(bool includeTableName = false)
        {
            // Bandwidth is spelled the same in the column, the property and the constant, so
            // FnBandwidth() returns "Bandwidth".
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdBandwidth;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc1(bool includeTableName = false)
        {
            // FnConnectionMisc1(true) gives "ConnectionGroup.Connection_Misc_1". The numbered misc
            // methods differ only in the constant they read.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc1;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc2(bool includeTableName = false)
        {
            // Returns "Connection_Misc_2", or "ConnectionGroup.Connection_Misc_2" when asked to
            // include the table.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc2;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc3(bool includeTableName = false)
        {
            // The digit in the constant follows the method suffix, so FnConnectionMisc3() returns
            // "Connection_Misc_3".
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc3;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc4(bool includeTableName = false)
        {
            // With includeTableName true the result is "ConnectionGroup.Connection_Misc_4", which
            // is 15 + 1 + 17 = 33 characters.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc4;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc5(bool includeTableName = false)
        {
            // FnConnectionMisc5 is the last misc method before the two definition columns, which
            // matches the order in DTOBasic and SchemaDef.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc5;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionDefinition(bool includeTableName = false)
        {
            // Returns "Connection_Definition" for the ConnectionDefinition property. The qualified
            // form is "ConnectionGroup.Connection_Definition".
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionDefinition;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnPathDefinition(bool includeTableName = false)
        {
            // Returns "Path_Definition". As in every field method here, the table prefix is added
            // only when includeTableName is true.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdPathDefinition;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc6(bool includeTableName = false)
        {
            // Numbering resumes at 6 after the definition columns, and FnConnectionMisc6(true)
            // returns "ConnectionGroup.Connection_Misc_6".
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc6;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc7(bool includeTableName = false)
        {
            // FnConnectionMisc7() returns "Connection_Misc_7", and the qualified output is
            // "ConnectionGroup.Connection_Misc_7".
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc7;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc8(bool includeTableName = false)
        {
            // Reads only FdConnectionMisc8, so a column rename needs only that constant changed
            // for this method to follow.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc8;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc9(bool includeTableName = false)
        {
            // Returns "Connection_Misc_9", the last single-digit misc name.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc9;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc10(bool includeTableName = false)
        {
            // Names past 9 use two digits with no zero padding. FnConnectionMisc10() therefore
            // returns "Connection_Misc_10", which sorts before "Connection_Misc_2" when compared
            // as text.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc10;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc11(bool includeTableName = false)
        {
            // FnConnectionMisc11(true) returns "ConnectionGroup.Connection_Misc_11". The dot is
            // the only separator added.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc11;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc12(bool includeTableName = false)
        {
            // Returns "Connection_Misc_12", the string in the ConnectionMisc12 property's Column
            // attributes in DTOBasic.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc12;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc13(bool includeTableName = false)
        {
            // The bare result "Connection_Misc_13" is ambiguous only when another joined table has
            // a column of that name, and in that case the caller should pass true.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc13;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc14(bool includeTableName = false)
        {
            // Returns "Connection_Misc_14", or "ConnectionGroup.Connection_Misc_14" with true.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc14;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc15(bool includeTableName = false)
        {
            // Each qualified call builds a new string. The value never changes, so a caller that
            // needs it repeatedly can keep the result.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc15;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc16(bool includeTableName = false)
        {
            // Returns "Connection_Misc_16" or its table-qualified form.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc16;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc17(bool includeTableName = false)
        {
            // FnConnectionMisc17(false) and FnConnectionMisc17() are the same call, and both give
            // "Connection_Misc_17".
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc17;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc18(bool includeTableName = false)
        {
            // The qualified result is "ConnectionGroup.Connection_Misc_18".
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc18;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc19(bool includeTableName = false)
        {
            // Returns "Connection_Misc_19". Only the method name and the constant differ from the
            // neighbouring methods.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc19;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionMisc20(bool includeTableName = false)
        {
            // Connection_Misc_20 is the highest misc column in both SchemaDef and DTOBasic. Adding
            // a 21st needs a constant, a property with both Column attributes and a method here.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionMisc20;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>フィールド名.</summary>
        public string FnConnectionGroupDescription(bool includeTableName = false)
        {
            // FnConnectionGroupDescription(true) returns
            // "ConnectionGroup.Connection_Group_Description". At 44 characters it is the longest
            // name this class produces.
            string fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.FdConnectionGroupDescription;
            if (includeTableName)
            {
                fieldName = Unique.DTO.Table.ConnectionGroup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
    }
}
