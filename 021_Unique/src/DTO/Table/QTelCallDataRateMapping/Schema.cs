/*
 * Defines the QTelCallDataRateMapping table and column names as constants and serves them through
 * SchemaName. The DTO file passes SchemaName as a type argument to its query helper. Each Fn
 * method returns the bare column name by default, or the table-qualified form when asked.
 */
namespace Unique.DTO.Table.QTelCallDataRateMapping
{
    public class SchemaDef
    {
        public const string TableOrViewName = "QTelCallDataRateMapping";
        public const string FdGUID = "GUID";
        public const string FdQTelRateClassification = "QTel_Rate_Classification";
        public const string FdCallType = "Call_Type";
        public const string FdTrunk = "Trunk";
        public const string FdQTelClassificationDescription = "QTel_Classification_Description";
        /// <summary>
        /// The column keeps a lowercase "for" in Apply_Rate_Modifier_for_Initial_Period, and the
        /// property name mirrors it. Exact spelling matters when SQL is written by hand.
        /// </summary>
        public const string FdApplyRateModifierforInitialPeriod = "Apply_Rate_Modifier_for_Initial_Period";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Joins the table and field with a dot and adds nothing else. For example,
        /// Qualify("Call_Type", true) yields "QTelCallDataRateMapping.Call_Type", and with false it
        /// yields "Call_Type".
        /// </summary>
        private static string Qualify(string fieldName, bool includeTableName)
        {
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdGUID, includeTableName);
        }

        public string FnQTelRateClassification(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdQTelRateClassification, includeTableName);
        }

        public string FnCallType(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdCallType, includeTableName);
        }

        public string FnTrunk(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdTrunk, includeTableName);
        }

        public string FnQTelClassificationDescription(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdQTelClassificationDescription, includeTableName);
        }

        public string FnApplyRateModifierforInitialPeriod(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdApplyRateModifierforInitialPeriod, includeTableName);
        }
    }
}
