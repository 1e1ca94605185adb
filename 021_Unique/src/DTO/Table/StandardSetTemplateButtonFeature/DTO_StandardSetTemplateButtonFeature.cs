/*
 * Provides the column names of the StandardSetTemplateButtonFeature table in two forms. SchemaDef
 * holds them as compile-time constants. SchemaName returns each one from an instance method,
 * either bare or prefixed with the table name and a dot. Every Fn method reads its constant from
 * SchemaDef and takes the prefix from TableOrViewName(), so qualified names depend on that
 * method's literal.
 */
namespace Unique.DTO.Table.StandardSetTemplateButtonFeature
{    
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardSetTemplateButtonFeature";
        public const string FdGUID = @"GUID";
        public const string FdStandardSetTemplateGUID = @"StandardSetTemplateGUID";
        public const string FdStandardSetTemplateButtonGUID = @"StandardSetTemplateButtonGUID";
        public const string FdSwitchFeatureCodeGUID = @"SwitchFeatureCodeGUID";
        public const string FdSwitchFeatureText = @"Switch_Feature_Text";
        public const string FdFeaturePosition = @"Feature_Position";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns its own copy of the literal instead of reading SchemaDef.TableOrViewName, so
        /// renaming the table means changing both, or qualified names will keep the old prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "StandardSetTemplateButtonFeature";
        }

        /// <summary>
        /// With includeTableName false it returns "GUID"; with true it returns
        /// "StandardSetTemplateButtonFeature.GUID". The other Fn methods follow the same pattern
        /// and put no quotes or brackets around either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;

            return output;
        }

        public string FnStandardSetTemplateGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdStandardSetTemplateGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;

            return output;
        }

        public string FnStandardSetTemplateButtonGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdStandardSetTemplateButtonGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;

            return output;
        }

        public string FnSwitchFeatureCodeGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdSwitchFeatureCodeGUID;
            if (includeTableName)
                output = TableOrViewName() + "." + output;

            return output;
        }

        public string FnSwitchFeatureText(bool includeTableName = false)
        {
            var output = SchemaDef.FdSwitchFeatureText;
            if (includeTableName)
                output = TableOrViewName() + "." + output;

            return output;
        }

        public string FnFeaturePosition(bool includeTableName = false)
        {
            var output = SchemaDef.FdFeaturePosition;
            if (includeTableName)
                output = TableOrViewName() + "." + output;

            return output;
        }
    }
}
