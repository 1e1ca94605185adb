/*
 * Migrates phone model and phone template values from text columns on CiscoPhone into separate
 * tables, and links each phone to them through GUID columns. RunConversion builds the helpers and
 * makes sure both target tables and the two GUID columns on CiscoPhone exist. It then has each
 * converter load what the target tables already hold and walks every CiscoPhone row. For each row,
 * the converters save the old text together with the phone's switch GUID and return the values to
 * store, and a raw UPDATE writes both back. The schema step comes first because the loads and the
 * UPDATE rely on the new tables and columns.
 */
using System;
using System.Data;
using Unique.CAIRS.Common.Schema;
using Unique.CoreBase.Root.DAOCore;
using Unique.DBCommandTools;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Lib.Model.Display;
using Unique.Meta.Def;
using Unique.Meta.DBTool;
using Unique.Meta.Util;
using Unique.SwitchAPI;
using Unique.SwitchAPI.Cisco;
using Unique.Utilities;
using Unique.Utilities.Progress;
using CiscoPhone = Unique.Lib.Model.Display.CiscoPhone;

namespace Unique.CAIRS.Repairs
{
    /// <summary>
    /// This converter migrates cisco phone model and cisco phone template from old string columns in CiscoPhone to new
    /// concrete tables with metadata in CiscoPhoneModel ane CiscoPhoneTemplate, respectively
    /// </summary>
    public class ConvertCiscoPhoneModelAndCiscoPhoneTemplate : BaseConvertData
    {
        public ConvertCiscoPhoneModelAndCiscoPhoneTemplate()
        {

        }

        public override string NeededVersion => "4.0.14.19215";

        public override string ConversionName => "Convert Cisco Phone Model And Cisco Phone Template";

        public override bool SkipThisConversion => false;

        public override IClsConvertData.RunBeforeOption RunBeforeSetting => IClsConvertData.RunBeforeOption.AfterDataUpdated;

        /// <summary>
        /// Old text columns; whether either is still present on CiscoPhone decides if any row is
        /// converted at all.
        /// </summary>
        private const string OLD_PHONE_MODEL_COLUMN_NAME = "Phone_Model";
        private const string OLD_PHONE_TEMPLATE_COLUMN_NAME = "Phone_Template";

        /// <summary>
        /// Created fresh in every RunConversion call, so whatever they load lasts for one run only.
        /// </summary>
        private CiscoPhoneModelConverter _PhoneModelConverter;
        private CiscoPhoneTemplateConverter _PhoneTemplateConverter;
        /// <summary>
        /// Built from the conversion parameters and used by UpdateSchema to create the missing
        /// tables and columns.
        /// </summary>
        private RepairSchemaHelper _Schema { get; set; }

        public override void RunConversion(IConvertDataParams @params)
        {
            // The converters must exist before UpdateSchema, which asks them for their concrete
            // table names.
            _Schema = new RepairSchemaHelper(@params);
            _PhoneModelConverter = new CiscoPhoneModelConverter();
            _PhoneTemplateConverter = new CiscoPhoneTemplateConverter();

            //Check to see if the necessary tables exist.
            UpdateSchema();
            
            //Validate data in all tables to make sure we are starting from a clean slate.
            _PhoneModelConverter.LoadAllExisting();
            _PhoneTemplateConverter.LoadAllExisting();

            //Now go through the CiscoPhone table and update CiscoPhone, 
            //adding the model and template data from the physical tables

            ConvertModelAndTemplateToConcreteTables();

        }
        private MetaJSONStorage GenerateCiscoMetadata()
        {
            var generate = new Generate();
            generate.ProgressUpdate += new ProgressUpdate(ProgUpdate);
            generate.ProgressComplete += new ProgressComplete(ProgComplete);
            return generate.GenerateSchemaMetadata(false);
        }

        private void ConvertModelAndTemplateToConcreteTables()
        {

            // Only the column layout is read here, so the full data load happens only when an old
            // column is present.
            var dt1= GetExistingCiscoPhonesDataTable(fillSchemaOnly: true);

            // The conversion runs only while an old column still exists. If only one of the two
            // columns exists, the phone keeps its current GUID for the other one.
            if (dt1.Columns.Contains(OLD_PHONE_MODEL_COLUMN_NAME) || dt1.Columns.Contains(OLD_PHONE_TEMPLATE_COLUMN_NAME))
            {
                // The whole table is loaded once, and each row is then updated with its own
                // command, so the loop reads this in-memory copy rather than the rows being
                // changed.
                var dt = GetExistingCiscoPhonesDataTable(fillSchemaOnly: false);

                for (var i = 0; i < dt.Rows.Count; i++)
                {
                    var row = dt.Rows[i];

                    Guid switchGuid = GuidHelper.ObjectToGuid(row["SwitchGUID"]);

                    object newModelGuid = dt.Columns.Contains(OLD_PHONE_MODEL_COLUMN_NAME) ? _PhoneModelConverter.SaveToConcreteTable(row[OLD_PHONE_MODEL_COLUMN_NAME].ToString(), switchGuid) : row["PhoneModelGUID"];
                    object newTemplateGuid = dt.Columns.Contains(OLD_PHONE_TEMPLATE_COLUMN_NAME) ? _PhoneTemplateConverter.SaveToConcreteTable(row[OLD_PHONE_TEMPLATE_COLUMN_NAME].ToString(), switchGuid) : row["PhoneTemplateGUID"];

                    var cpGuid = GuidHelper.ObjectToGuid(row["GUID"]);

                    //Update CiscoPhone
                    UpdateCiscoPhoneRecord(cpGuid, newModelGuid, newTemplateGuid);

                }
            }
        }

        private void UpdateCiscoPhoneRecord(Guid recGuid, object newPhoneModelGuid, object newPhoneTempGuid)
        {
            var cmdText = "UPDATE CiscoPhone SET PhoneModelGUID = @0, PhoneTemplateGUID = @1 WHERE GUID = @2";
            DBCommandTool.INITIALIZE_RUN_RAW_CMD(cmdText, new object[] { newPhoneModelGuid, newPhoneTempGuid, recGuid });
        }

        /// <summary>
        /// With fillSchemaOnly true, only CiscoPhone's columns are read, which is enough to test
        /// for the old columns; otherwise every row is loaded.
        /// </summary>
        private DataTable GetExistingCiscoPhonesDataTable(bool fillSchemaOnly)
        {
            var mgr = DAOFactory.CreateGeneralDAOManager();
            var sqlBuilder = mgr.CreateCommandBuilder();

            sqlBuilder.Append("SELECT * FROM CiscoPhone");

            using (var cmd = sqlBuilder.BuildDbCommand())
            {
                DataTable table;
                if (fillSchemaOnly)
                {
                    table = mgr.FillManager.FillSchema(nameof(CiscoPhone));
                }
                else
                {
                    table = mgr.FillManager.FillDataTable(cmd, nameof(CiscoPhone), false, false);
                }

                return table;
            }
        }

       

        /// <summary>
        /// Tables are created before columns, and both steps run before any data is read.
        /// </summary>
        private void UpdateSchema()
        {
            BuildConcreteTablesIfNecessary();
            AddMissingGuidColumnsToCiscoPhone();
        }
        private void AddMissingGuidColumnsToCiscoPhone()
        {
            //Create the new nullable columns
            _Schema.CreateColumnIfMissing("CiscoPhone", "PhoneModelGUID");
            _Schema.CreateColumnIfMissing("CiscoPhone", "PhoneTemplateGUID");
        }

        private void BuildConcreteTablesIfNecessary()
        {
            _Schema.CreateTableIfMissing(_PhoneModelConverter.ConcreteTableName);
            _Schema.CreateTableIfMissing(_PhoneTemplateConverter.ConcreteTableName);
        }

        private void ProgComplete()
        {
            //Not Used
        }

        private void ProgUpdate(int value, string description, int maxValue, bool? canCancel)
        {
            //Not Used
        }

    }

   
}
