using System;
using System.Collections.Generic;
using System.IO;
using Newtonsoft.Json;
using Unique.Lib.Model.Display;
using FeatureDTO = Unique.DTO.Table.SystemSettingFeature.DTOBasic;
using FeatureSchema = Unique.DTO.Table.SystemSettingFeature.SchemaDef;

namespace Unique.Framework.SystemFeature
{
    /// <summary>
    /// Brings the system features shipped with the application into the SystemSettingFeature
    /// table: which setting each feature depends on and the value it needs or suggests.
    /// </summary>
    public static class ImportSystemFeature
    {
        /// <summary>
        /// The file, in the application's folder, that holds the shipped features: a JSON list of
        /// SystemSettingFeature rows.
        /// </summary>
        public const string FeatureFileName = "SystemSettingFeature.json";

        /// <summary>
        /// Writes each feature of the feature file into the current database: the row with its
        /// GUID is updated, or added when there is none. Rows the file does not hold stay. Without
        /// the file nothing is imported. Returns the rows written.
        /// </summary>
        public static int DoImport()
        {
            string path = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FeatureFileName);
            if (!File.Exists(path))
                return 0;
            List<FeatureDTO> features = JsonConvert.DeserializeObject<List<FeatureDTO>>(File.ReadAllText(path)) ?? new List<FeatureDTO>();
            return DoImport(features);
        }

        public static int DoImport(IEnumerable<FeatureDTO> features)
        {
            int written = 0;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                foreach (FeatureDTO feature in features)
                {
                    if (feature == null || feature.GUID == Guid.Empty)
                        continue;
                    db.Execute(
                        "UPDATE " + FeatureSchema.TableOrViewName + " SET " +
                        FeatureSchema.FdFeatureRelatedSetting + " = @1, " + FeatureSchema.FdFeatureName + " = @2, " +
                        FeatureSchema.FdRequiredValueforFeature + " = @3, " + FeatureSchema.FdSuggestedValueforFeature + " = @4, " +
                        FeatureSchema.FdReasonIncludedforFeature + " = @5 WHERE " + FeatureSchema.FdGUID + " = @0" +
                        " IF @@ROWCOUNT = 0 INSERT INTO " + FeatureSchema.TableOrViewName + " (" + FeatureSchema.FdGUID + ", " +
                        FeatureSchema.FdFeatureRelatedSetting + ", " + FeatureSchema.FdFeatureName + ", " + FeatureSchema.FdRequiredValueforFeature + ", " +
                        FeatureSchema.FdSuggestedValueforFeature + ", " + FeatureSchema.FdReasonIncludedforFeature + ") VALUES (@0, @1, @2, @3, @4, @5)",
                        feature.GUID, feature.FeatureRelatedSetting, feature.FeatureName, feature.RequiredValueforFeature,
                        feature.SuggestedValueforFeature, feature.ReasonIncludedforFeature);
                    written++;
                }
            }
            return written;
        }
    }
}
