/*
 * Works out which data-conversion repairs a database needs for its stored version and runs them in
 * the phase before or after a schema update. It also provides a helper that repairs use to create,
 * widen, rename or drop tables and columns. GetNeededRepairs builds a Repairs object from a
 * version, either given or read from the database, and sorts the matching conversions into a
 * pre-change list and a post-change list. RunRepairs is then called once per phase and runs that
 * phase's list against the connection in DAOSettings.OverrideConnectionString. RepairSchemaHelper
 * takes a table's intended shape from serialized metadata, or from freshly generated metadata when
 * none is supplied.
 */
using Unique.CAIRS.Common.Schema;
using Newtonsoft.Json;
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Unique.CoreBase.Root.DAOCore;
using JALREREN.DL;
using Unique.CoreBase.Root.DTOCore;
using Unique.Utilities.BaseClass;
using Unique.Utilities.BaseClass.Progress;
using Unique.Meta.Util;
using Unique.Utilities;
using Unique.Utilities.Progress;
using Unique.Utilities.Search;
using Unique.DBCommandTools;

namespace Unique.CAIRS.Repairs
{
    /// <summary>
    /// Holds the version the database was found at and the two repair lists chosen for it. The
    /// lists are filled once by the private GetNeededRepairs and are afterwards only read by
    /// RunRepairs.
    /// </summary>
    public class Repairs
    {
        public String _CurrentVersion { get; set; }

        public Repairs(String currentVersion)
        {
            _CurrentVersion = currentVersion;
            _RepairsBeforeChanges = new List<IClsConvertData>();
            _RepairsAfterChanges = new List<IClsConvertData>();
        }

        private List<IClsConvertData> _RepairsBeforeChanges { get; set; }
        private List<IClsConvertData> _RepairsAfterChanges { get; set; }

        /// <summary>
        /// RunRepairs raises OnProgressUpdate without a null check, so it needs a subscriber before
        /// a non-empty repair list is run.
        /// </summary>
        public event ProgressUpdate OnProgressUpdate;
        public event ProgressComplete OnProgressComplete;

        /// <summary>
        /// Only an exact empty string makes this read the version from the database; any other
        /// specificVersion, including null, is used as the version unchanged.
        /// </summary>
        public static Repairs GetNeededRepairs(String connString, String specificVersion = "")
        {
            String currentVersion;
            if (specificVersion != string.Empty) currentVersion = specificVersion;
            else currentVersion = GetCurrentVersion(connString);
            Repairs thisRepair = new Repairs(currentVersion);
            thisRepair.GetNeededRepairs(currentVersion);
            return thisRepair;
        }

        private void GetNeededRepairs(String currentVersion)
        {
            // Every class the reflection helper finds that derives from BaseConvertData is a
            // candidate; the loop decides for each one whether it is due and in which phase it
            // runs.
            List<BaseConvertData> allConversions = Utilities.ReflectionHelpers.GetListOfDependentClassesAcrossAssemblies<BaseConvertData>();
            for (int i = 0; i < allConversions.Count(); i++)
            {
                BaseConvertData curr = allConversions[i];
                if (curr.SkipThisConversion) continue; //Skip Conversion if set
                // A conversion is kept when it is AlwaysRun, when the current version fails
                // IsVersionNumberValid, or when Compare returns -1 for the current version against
                // NeededVersion. Example: with a NeededVersion of 4.0.14.21399, a Compare result
                // of 0 or 1 drops the conversion and -1 keeps it.
                if (!curr.AlwaysRun && BaseConvertData.IsVersionNumberValid(currentVersion) && BaseConvertData.Compare(currentVersion, curr.NeededVersion) != -1) continue;
                // Only Always and OnlyBefore go to the pre-change list; every setting other than
                // OnlyBefore lands in the post-change list, so an Always repair runs in both.
                if (curr.RunBeforeSetting == IClsConvertData.RunBeforeOption.Always || curr.RunBeforeSetting == IClsConvertData.RunBeforeOption.OnlyBefore)
                {
                    _RepairsBeforeChanges.Add(curr);
                }
                if (curr.RunBeforeSetting != IClsConvertData.RunBeforeOption.OnlyBefore)
                {
                    _RepairsAfterChanges.Add(curr);
                }
            }
        }

        private static String GetCurrentVersion(string connString)
        {
            var oldValue = DAOSettings.OverrideConnectionString;
            // The override is a static setting and is left pointing at connString after this
            // returns; RunRepairs later opens its connection from that same setting.
            DAOSettings.OverrideConnectionString = connString;
            // "where 1=1" matches every row, so the first Version record found supplies the
            // number; with no record the result is null.
            Lib.Model.Display.Version versionRecord = Lib.Model.Display.CairsSqlServerDB.Record<Lib.Model.Display.Version>.FirstOrDefault("where 1=1");
            return versionRecord?.Version_Number;
        }

        /// <summary>
        /// Adds the FnIsLimitByProfile(false) column to SystemMetadataMain when the existence check
        /// reports it missing. NOT NULL with DEFAULT 0 lets the column be added to a table that
        /// already has rows, and each of those rows gets 0.
        /// </summary>
        private void FixSystemMetadataMainTable(ConversionDataParams oldParameters)
        {
            DTO.Table.SystemMetadataMain.SchemaName systemMetadataMainSchema = new DTO.Table.SystemMetadataMain.SchemaName();
            bool columnOfTableDoesNotExist = !Meta.DBTool.SimpleStatic.ColumnExists(systemMetadataMainSchema.TableOrViewName(), systemMetadataMainSchema.FnIsLimitByProfile(false));
            if (columnOfTableDoesNotExist)
            {
                IDAOManager conversionDAOSetting = DAOFactory.CreateSqlServerDAOManager(oldParameters.ConnectionStringSQL);
                ICommandBuilder alterCommandBuilder = conversionDAOSetting.CreateCommandBuilder();
                alterCommandBuilder.Append("ALTER TABLE " + systemMetadataMainSchema.TableOrViewName() + " ADD " + systemMetadataMainSchema.FnIsLimitByProfile(false) + " BIT NOT NULL DEFAULT 0;");
                conversionDAOSetting.ExecutionManager.ExecuteNonQuery(alterCommandBuilder);
            }
            }

        public void RunRepairs(RepairType repairType, MetaJSONStorage _MetaJsonStorageObj)
        {
            // All repairs share one parameter set built from the current override connection, the
            // stored version and the metadata serialized to JSON.
            // Repairs hand this connection to NPoco's Database, which needs it open (as the database creator's is).
            SqlConnection connection = new SqlConnection(DAOSettings.OverrideConnectionString);
            connection.Open();
            ConversionDataParams oldParams = new ConversionDataParams(DAOSettings.OverrideConnectionString, connection, _CurrentVersion, new DbCreatorProgress(), JsonConvert.SerializeObject(_MetaJsonStorageObj));
            // This metadata table fix runs before the empty-list check below, so in the pre-change
            // phase it happens even when no pre-change repair is due.
            if (repairType == RepairType.BeforeSchemaUpdate)
            {
                FixSystemMetadataMainTable(oldParams);
            }

            List<IClsConvertData> repairs;
            String msgPrefix = string.Empty;

            if (repairType == RepairType.BeforeSchemaUpdate)
            {
                repairs = _RepairsBeforeChanges;
                msgPrefix = "Running legacy PRE schema change repairs";
            }
            else if (repairType == RepairType.AfterSchemaUpdate)
            {
                repairs = _RepairsAfterChanges;
                msgPrefix = "Running legacy POST schema change repairs";
            }
            else repairs = new List<IClsConvertData>();

            // An empty list returns at once, with no progress reported and no call to
            // CreateInitialStartupData. RepairType values other than the two phases always end
            // here.
            if (repairs.Count() == 0) return;

            int repairCount = repairs.Count();
            StringBuilder errorList = new StringBuilder();
            for (int i = 0; i < repairs.Count(); i++)
            {
                IClsConvertData currConvert = repairs[i];
                // Each repair reports 0 with its name before it runs and 1 after it finishes,
                // whether it succeeded or failed.
                OnProgressUpdate(0, "***Running Conversion: " + currConvert.ConversionName + "***");
                try
                {
                    // A failing repair does not stop the loop; its message is collected and the
                    // next repair runs with the same parameters and open connection.
                    currConvert.RunConversion(oldParams);
                }
                catch (Exception ex)
                {
                    // Each entry has the form --"<ToString of the repair>" - "<ConversionName>",
                    // followed by the exception message on a new line.
                    errorList.AppendLine("--\"" + currConvert.ToString() + "\" - \"" + currConvert.ConversionName + "\"\n" + ex.Message);
                }
                OnProgressUpdate(1);
            }

            // Startup defaults are created after the loop even when some repairs failed, and
            // before any failure is reported.
            CAIRSDBDefaults cairsDBDefaults = new CAIRSDBDefaults(DBConnection.EnumDBType.SQLServer, DAOSettings.OverrideConnectionString);
            cairsDBDefaults.CreateInitialStartupData();

            // In the pre-change phase, collected failures end the method with an exception
            // carrying the whole list. In the post-change phase the same text only goes to
            // OnProgressUpdate and the method returns normally.
            if (errorList.ToString().Trim() != string.Empty)
            {
                String completeString = "The following repairs failed to run:\n" + errorList.ToString();
                if (repairType == RepairType.BeforeSchemaUpdate)
                {
                    throw new Exception(completeString);
                }
                OnProgressUpdate(1, completeString); //Can't display message if still in offline creation mode so throw exception instead
            }
        }
    }


    /// <summary>
    /// Describes a repair by its name, phase, version and SQL or description text, with Execute
    /// doing the work; RepairVersion is null unless a subclass overrides it.
    /// </summary>
    public abstract class Repair
    {
        public abstract String Name { get; }
        public virtual String RepairVersion { get { return null; } }
        public abstract RepairType RunTime { get; }
        public abstract Boolean Execute();
        public abstract String RawSqlOrDescription { get; }
        protected Repair()
        {
        }
    }


    /// <summary>
    /// Gives repairs table and column operations that check the live schema first and take a
    /// table's intended shape from metadata, so the IfMissing, IfExisting and IfExists variants do
    /// nothing when the database already matches.
    /// </summary>
    public class RepairSchemaHelper
    {
        public RepairSchemaHelper(IConvertDataParams convertParams)
        {
            // Null, empty or whitespace-only serialized metadata falls back to metadata built by
            // Generate; anything else is deserialized as JSON.
            if(string.IsNullOrEmpty(convertParams.MetadataStorageSerialized?.Trim()))
            {
                Generate generateObj = new Generate();
                _Storage = generateObj.GenerateSchemaMetadata(false);
            }
            else
            {
                _Storage = JsonConvert.DeserializeObject<MetaJSONStorage>(convertParams.MetadataStorageSerialized);
            }
        }

        public bool TableExists(String tableName)
        {
            return Meta.DBTool.SimpleStatic.TableExists(tableName);
        }

        public void CreateTableIfMissing(String tableName)
        {
            if (TableExists(tableName)) return;
            CreateTable(tableName);

        }

        public void RenameColumnIfExisting(String tableName, string oldFieldName, string newFieldName)
        {

            if (!ColumnExists(tableName, oldFieldName)) return;
            // Single quotes in all three names are doubled so each name stays inside its string
            // literal, and a null new name becomes empty. Example: table Item, column Cost and new
            // name Price give sp_rename 'Item.Cost', 'Price', 'COLUMN';
            DAOFactory.CreateCommandBuilder(@"sp_rename '" + tableName.Replace("'", "''") + "." + oldFieldName.Replace("'", "''") + "', '" + (newFieldName ?? string.Empty).Replace("'", "''") + "', 'COLUMN';", new string[0]).Execute();
        }

        /// <summary>
        /// Looks the table up in the primary list of the stored metadata; CreateTable, CreateColumn
        /// and IncreaseColumnLengthIfNecessary all throw from here when the table is not listed.
        /// </summary>
        private Unique.DTO.Table.SystemMetadataMain.DTOBasic GetPrimaryMetadata(String tableName)
        {
            var metadataObj =  _Storage.GetItemInPrimaryList(tableName);
            if (metadataObj == null)
            {
                throw new UniqueException("Table Name " + tableName + " was not found in the metadata dictionary.  Please contact Northwind Support for assistance.");
            }
            return metadataObj;
        }

        /// <summary>
        /// Builds the table from its metadata without checking whether it already exists;
        /// CreateTableIfMissing adds that check.
        /// </summary>
        public void CreateTable(String tableName)
        {
            var metaDataObj = GetPrimaryMetadata(tableName);
            Meta.DBTool.DbUtil.AddNewTableMetadataItem(metaDataObj);
        }

        public bool ColumnExists(String tableName, String columnName)
        {
            return Meta.DBTool.SimpleStatic.ColumnExists(tableName, columnName);
        }

        public void CreateColumnIfMissing(String tableName, String columnName)
        {
            if (ColumnExists(tableName, columnName)) return;
           CreateColumn(tableName, columnName);
        }

        public void CreateColumn(String tableName, String columnName)
        {
            var metaDataObj = GetPrimaryMetadata(tableName);
            Meta.DBTool.DbUtil.AddNewColumnFromMetadataItem(metaDataObj, columnName);
        }

        public void IncreaseColumnLengthIfNecessary(string tableName, string fieldName)
        {
            // The current maximum length comes from the database, and the wanted length comes from
            // the field definition in the table's metadata JSON.
            var maxlengthcurrent = Meta.DBTool.SimpleStatic.GetColumnMaxLength(tableName, fieldName);
            var metaDataObj = GetPrimaryMetadata(tableName);
            var root = Meta.DBSchema.RootDefinition.DeserializeJSON(metaDataObj, false);
            var field = root.GetFieldLookup().TryGetField(fieldName);
            if(field == null)
            {
                throw new Exception("Unable to find column " + fieldName + " in table " + tableName + ". Unable to increase column size.");
            }

            // Columns are only ever widened. With a current length of 50, a metadata length of 100
            // gives ALTER TABLE t ALTER COLUMN f NVARCHAR(100), while a metadata length of 50 or
            // less does nothing. The resulting type is NVARCHAR whatever the column was before.
            if (field.MaxLength <= maxlengthcurrent) return;
            var repairCommand = Lib.NPoco.Sql.Builder.Append(String.Format("ALTER TABLE {0} ALTER COLUMN {1} NVARCHAR({2})", tableName, fieldName, field.MaxLength));

            DatabaseCalls.ExecuteQuery(repairCommand);
        }

        /// <summary>
        /// dataTypeString must carry the column's full type, such as NVARCHAR(50), because ALTER
        /// COLUMN restates the type along with NULL; a missing column is left alone.
        /// </summary>
        public void MarkColumnNotRequired(String tableName, String fieldName, String dataTypeString)
        {
            if (ColumnExists(tableName, fieldName))
            {
                String alterSql = "ALTER TABLE " + tableName + " ALTER COLUMN " + fieldName + " " + dataTypeString + " NULL";
                DBCommandTool.INITIALIZE_RUN_RAW_CMD(alterSql);
            }
        }

        /// <summary>
        /// Set only in the constructor and read only by GetPrimaryMetadata.
        /// </summary>
        MetaJSONStorage _Storage { get; set; }
        /// <summary>
        /// Drops the column only when the existence check finds it, so running this twice is
        /// harmless; DropTable below follows the same pattern for tables.
        /// </summary>
        public void DeleteColumnIfExists(string tableName, string columnName)
        {
            if (ColumnExists(tableName, columnName))
            {
                String alterSql = "ALTER TABLE " + tableName + " DROP COLUMN " + columnName;
                DBCommandTool.INITIALIZE_RUN_RAW_CMD(alterSql);
            }
        }

        public void DropTable(String tableName)
        {
            if (TableExists(tableName))
            {
                String deleteSql = "DROP TABLE " + tableName;
                DBCommandTool.INITIALIZE_RUN_RAW_CMD(deleteSql);
            }
        }
    }
}
