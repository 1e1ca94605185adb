/*
 * One-time data repair that gives each Unified Communications Manager switch a SwitchSettingsCisco
 * row. RunConversion first obtains metadata, either deserialized from the parameters or generated
 * from the schema, and reads all Switch rows. It creates the SwitchSettingsCisco table from that
 * metadata when the table does not exist, then adds settings for each switch of that type. A
 * switch that already has a settings row is left alone, so running the conversion again adds
 * nothing.
 */
using System;
using System.Data;
using Newtonsoft.Json;
using Unique.CAIRS.Common.Schema;
using Unique.CoreBase.Root.DAOCore;
using Unique.DBCommandTools;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Lib.Model.Display;
using Unique.Meta.Def;
using Unique.Meta.DBTool;
using Unique.Meta.Util;
using Unique.SwitchAPI;
using Unique.Utilities;
using Unique.Utilities.Progress;
using Switch = Unique.Lib.Model.Display.Switch;
using SwitchSettingsCisco = Unique.Lib.Model.Display.SwitchSettingsCisco;

namespace Unique.CAIRS.Repairs
{
    public class CiscoSwitchSettings : BaseConvertData
    {
        public override string NeededVersion => "4.0.14.20214";

        public override string ConversionName => "Conversion to Cisco Switch Settings";
        public override bool SkipThisConversion => false;

        public override IClsConvertData.RunBeforeOption RunBeforeSetting => IClsConvertData.RunBeforeOption.AfterAppConfig;

        /// <summary>
        /// Set in RunConversion before the table check; BuildSwitchSettingsCiscoTable reads the
        /// table definition from it, so it must be loaded first.
        /// </summary>
        private MetaJSONStorage _Storage { get; set; }

        /// <summary>
        /// Column in older Switch schemas whose value seeds Sync_Only_Changes in the new settings
        /// row.
        /// </summary>
        private const string OLD_CHANGES_ONLY_COLUMN_NAME = "Sync_Changes_Only";

        public override void RunConversion(IConvertDataParams @params)
        {
            // The cast requires the parameters to be a ConversionDataParams; any other
            // implementation makes it throw InvalidCastException.
            var convertParams = (ConversionDataParams) @params;

            // A blank or whitespace-only serialized storage counts as none supplied, so metadata
            // is generated from the schema instead.
            if (convertParams.MetadataStorageSerialized.Trim() == string.Empty)
            {
                _Storage = GenerateCiscoMetadata();
            }
            else
            {
                _Storage = JsonConvert.DeserializeObject<MetaJSONStorage>(convertParams.MetadataStorageSerialized);
            }



            // Loads every Switch row with data, not just the columns, since each row's type, GUID
            // and old column value are read below.
            var switchesDataTable = GetExistingSwitchesDataTable(fillSchemaOnly:false);

            var createNewTableAndSettings = !SimpleStatic.TableExists("SwitchSettingsCisco");

            if (createNewTableAndSettings)
            {
                BuildSwitchSettingsCiscoTable();
            }
            
            
            foreach (DataRow switchRow in switchesDataTable.Rows)
            {
                // Only Unified Communications Manager switches get settings. The unbox to byte
                // needs Switch_Type to hold a byte, or the cast throws.
                if ((byte) switchRow["Switch_Type"] != (byte) Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager)
                {
                    continue;
                }

                AddSwitchSettingsForCiscoSwitch(switchRow);
            }
        }

        
        private MetaJSONStorage GenerateCiscoMetadata()
        {
            var generate = new Generate();
            generate.ProgressUpdate += new ProgressUpdate(ProgUpdate);
            generate.ProgressComplete += new ProgressComplete(ProgComplete);
            // Both events get handlers that do nothing, so progress from the generation is not
            // shown anywhere.
            return generate.GenerateSchemaMetadata(false);
        }

        private void ProgComplete()
        {
           //Not used
        }

        private void ProgUpdate(int value, string description, int maxValue, bool? canCancel)
        {
            //Not used
        }

        private void AddSwitchSettingsForCiscoSwitch(DataRow switchRow)
        {
            // Starts at true, which survives only when the old column is absent. When the column
            // exists, TryParse overwrites it: text True gives true, while DBNull (empty text) or
            // any unparsable text gives false.
            var syncChangesOnly = true;

            if (switchRow.Table.Columns.Contains(OLD_CHANGES_ONLY_COLUMN_NAME))
            {
                Boolean.TryParse(switchRow[OLD_CHANGES_ONLY_COLUMN_NAME].ToString(), out syncChangesOnly);
            }


            // A row whose GUID is missing or not a valid Guid stops the whole conversion with an
            // exception rather than skipping that switch.
            if (!Guid.TryParse(switchRow["GUID"].ToString(), out Guid switchGuid))
            {
                throw new UniqueException("GUID could not be found for switch");
            }

            var existingSwitchSettings = CairsSqlServerDB.Record<SwitchSettingsCisco>.FirstOrDefault("WHERE SwitchGUID = @0", switchGuid);
            if (existingSwitchSettings != null)
            {
                return;  //The migration has already been applied
            }

            // Registration/login sync is turned on, while extension mobility and product-specific
            // layout sync are off; only the changes-only flag comes from the old data.
            var settings = new SwitchSettingsCisco
            {
                GUID = Guid.NewGuid(),
                SwitchGUID = switchGuid,
                Sync_Only_Changes = syncChangesOnly,
                Sync_Registration_Login_Information = true,
                Sync_Registration_Extension_Mobility = false,
                Sync_Product_Specific_Configuration_Layout = false

            };

            settings.Save();
        }

        private void BuildSwitchSettingsCiscoTable()
        {
            //SwitchSettingsCisco

            var dto = _Storage?.GetItemInPrimaryList("SwitchSettingsCisco");
            if (dto == null)
            {
                // The table can only be created from its definition in the loaded metadata;
                // without it the conversion stops before any settings are written.
                throw new UniqueException(
                    $"Table Name SwitchSettingsCisco was not found in the dictionary during the {ConversionName} repair.  Please contact Northwind Telecom for assistance.");
            }

            DbUtil.AddNewTableMetadataItem(dto);

        }

        /// <summary>
        /// With fillSchemaOnly true, only the column layout of Switch is filled; otherwise the
        /// SELECT * command is run to fill all rows.
        /// </summary>
        private DataTable GetExistingSwitchesDataTable( bool fillSchemaOnly)
        {
            var mgr = DAOFactory.CreateGeneralDAOManager();
            var sqlBuilder = mgr.CreateCommandBuilder();

            sqlBuilder.Append("SELECT * FROM Switch");

            using (var cmd = sqlBuilder.BuildDbCommand())
            {
                DataTable table;
                if (fillSchemaOnly)
                {
                    table= mgr.FillManager.FillSchema("Switch");
                }
                else
                {
                    table = mgr.FillManager.FillDataTable(cmd, nameof(Switch), false, false);
                }

                return table;
            }
        }

    }
}
