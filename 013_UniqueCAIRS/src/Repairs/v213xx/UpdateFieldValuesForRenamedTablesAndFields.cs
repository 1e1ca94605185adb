/*
 * Post-change repair that updates field values affected by renamed tables and fields, using the
 * metadata and the old database version carried in the conversion parameters.
 */
using System.Data.SqlClient;
using JALREREN.DL;
using Unique.CAIRS.Common.Schema;
using Unique.Meta.Util;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DTOCore;
using Unique.DTO.Utilities;
using Unique.Utilities.DataDictionary;
using Unique.Meta.DBSchema;
using Unique.DBCommandTools;
using Unique.Lib.Model.Display;
using Unique.Utilities.Search;
using Newtonsoft.Json;

namespace Unique.CAIRS.Repairs.v213xx
{
    public class UpdateFieldValuesForRenamedTablesAndFields : BaseConvertData
    {
        public override string NeededVersion { get { return "4.0.14.21399"; } }
        public override string ConversionName { get { return "Update Field Values For Renamed Tables And Fields"; } }
        public override bool SkipThisConversion { get { return false; } }
        public override IClsConvertData.RunBeforeOption RunBeforeSetting { get { return IClsConvertData.RunBeforeOption.OnlyAfter; } }
        /// <summary>
        /// AlwaysRun makes GetNeededRepairs select this conversion whatever the stored version, so
        /// NeededVersion never filters it out.
        /// </summary>
        public override bool AlwaysRun { get { return true; } }
        public override void RunConversion(IConvertDataParams @params)
        {
            // Unlike RepairSchemaHelper, this reads the serialized metadata directly and has no
            // fallback to generated metadata when the text is blank.
            MetaJSONStorage metadata = JsonConvert.DeserializeObject<MetaJSONStorage>(@params.MetadataStorageSerialized);
            UpdateFieldValues fieldsUpdater = new UpdateFieldValues(metadata, @params.OldDatabaseVersion);
            fieldsUpdater.UpdateFields();
        }
    }
}
