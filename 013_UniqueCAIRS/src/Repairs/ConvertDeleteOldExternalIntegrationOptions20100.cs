/*
 * Removes four ExternalIntegration metadata entries by key with one reusable parameterized DELETE
 * and reports the total number of rows removed. RunConversion sets the key and category for each
 * call and sums the affected-row counts; a key that is not present adds zero.
 */
using System.Data;
using Newtonsoft.Json;
using Unique.CAIRS.Common.Schema;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Meta;
using Unique.Meta.Def;
using Unique.Meta.DBSchema;
using Unique.Meta.Settings;

namespace Unique.CAIRS.Repairs
{
    public class ConvertDeleteOldExternalIntegrationOptions20100 : BaseConvertData
    {
        public override string NeededVersion => "4.0.14.20201";

        public override string ConversionName => "Delete Old External Integration Options - 201xx release";

        public override bool SkipThisConversion => false;

        public override IClsConvertData.RunBeforeOption RunBeforeSetting => IClsConvertData.RunBeforeOption.AfterAppConfig;

        public override void RunConversion(IConvertDataParams @params)
        {
            var delCount = 0;
            // One command is built and reused for all four deletes; the using block disposes it
            // after the last one.
            using (var cm = new DeleteMetadataCommand())
            {
                delCount += cm.Delete("SPBillingCalls", SystemMetadataCategory.ExternalIntegration);
                delCount += cm.Delete("SPBillingCharges", SystemMetadataCategory.ExternalIntegration);
                delCount += cm.Delete("SPExpectedBillingCalls", SystemMetadataCategory.ExternalIntegration);
                delCount += cm.Delete("SPExpectedBillingCharges", SystemMetadataCategory.ExternalIntegration);
            }
            // Example: if two of the four keys exist with one row each, the message reads 2 old
            // metadata records deleted.
            @params.Progress.UpdateProgressMessage($"{delCount} old metadata records deleted.");
        }


        /// <summary>
        /// The DELETE text is built once in ConfigureBuilder; m_posKey and m_posCategory keep the
        /// parameter positions so Delete can set them on each call.
        /// </summary>
        private class DeleteMetadataCommand : BaseCommand
        {
            private int m_posKey;
            private int m_posCategory;

            protected override bool AutoInitCommand => true;

            protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
            {
                var schemaName = new SchemaName();

                sqlBuilder.Append("DELETE FROM ");
                sqlBuilder.Append(schemaName.TableOrViewName());

                sqlBuilder.AddWhereClause();
                // Records the position of the key parameter, typed as String, for Delete to set.
                m_posKey = sqlBuilder.AddSQLExpression(
                        schemaName.FnMetadataKey(), "=", string.Empty, DbType.String)
                    .Value;

                sqlBuilder.AddAndClause();
                m_posCategory = sqlBuilder.AddSQLExpression(
                        schemaName.FnMetadataCategory(), "=", 0, DbType.Byte)
                    .Value;

            }

            /// <summary>
            /// Sets both parameters by position, runs the statement and returns the affected-row
            /// count. The category is cast to byte to match the Byte parameter type.
            /// </summary>
            public int Delete(string key, SystemMetadataCategory category)
            {
                SetParameter(this.m_posKey, key);
                SetParameter(this.m_posCategory, (byte) category);
                return ExecuteNonQuery();
            }
        }
    }
}
