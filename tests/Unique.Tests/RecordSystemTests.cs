/*
 * Exercises record-history, workflow, logging, report-library, switch-query, settings, pricing and
 * metrics code, most of it against the SQL Server database supplied by the MetadataDatabase class
 * fixture. Each database-backed class sets the static DAOSettings.OverrideConnectionString in its
 * constructor so the code under test reads the fixture's database. It then creates the tables it
 * needs, seeds rows with literal SQL, and asserts on what the code returns or writes. xunit builds
 * a new class instance for every test, so those constructors run once per test, and table creation
 * is therefore guarded by an existence check. Three classes, PendingRecordQueriesTests,
 * PricingCallTypeItemTests and WorkOrderMetricsTests, need no database and work on in-memory
 * objects or generated SQL text.
 */
using System;
using Unique.Framework.WorkFlow.Data;
using Unique.Lib.Model.Global;
using Unique.Meta.RecordSystem;
using Unique.Meta.Setting;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// Checks only the text and arguments of a generated delete statement, with no database
    /// involved.
    /// </summary>
    public class PendingRecordQueriesTests
    {
        [Fact]
        public void ASinglePendingEditIsDeletedByUserRecordAndField()
        {
            var user = Guid.NewGuid();
            var info = new PendingRecordInfo { RecordGuid = Guid.NewGuid().ToString(), SchemaKey = "Site", FieldName = "Site_Name" };

            // DeleteSinglePendingEdit only builds the statement; its SQL text and positional
            // Arguments are inspected here and nothing is executed.
            var query = PendingRecordQueries.DeleteSinglePendingEdit(info, user);

            // The \s+ between clauses lets the generated SQL use any line breaks or indentation.
            // The placeholders @0, @1 and @2 are filled by position from Arguments, so the clause
            // order fixes which value binds to which column.
            Assert.Matches(@"DELETE FROM SystemPendingEdit\s+WHERE SystemPendingEdit.UserGUID = @0\s+AND SystemPendingEdit.SystemRecordReferenceGUID = @1\s+AND SystemPendingEdit.FieldName = @2", query.SQL);
            // Argument order must follow the placeholders: the user Guid for @0, the record key
            // for @1 and the field name for @2. The record key is expected as the very string it
            // was given, since a Guid parsed from it would not equal the string element.
            Assert.Equal(new object[] { user, info.RecordGuid, "Site_Name" }, query.Arguments);
        }
    }

    /// <summary>
    /// Looks a workflow up by GUID and checks both a hit and a miss.
    /// </summary>
    public class WorkFlowReferenceLoaderTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public WorkFlowReferenceLoaderTests(MetadataDatabase db)
        {
            _db = db;
            // This static setting routes the data-access code to the fixture's database; being
            // process-wide, it is assigned again by every database-backed class before its tests
            // run.
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // The OBJECT_ID guard lets this constructor run before each test of the class without
            // failing on a table the fixture's database already holds.
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('WorkFlowMain') IS NULL CREATE TABLE [WorkFlowMain] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [WorkFlow_Name] nvarchar(100) NULL, [Disabled] bit NOT NULL, [IsTroubleWorkFlow] bit NOT NULL, [DaysToCompletion] int NOT NULL)");
        }

        [Fact]
        public void AWorkFlowIsNamedByItsRowAndAnUnknownOneLeavesTheReferenceEmpty()
        {
            var guid = Guid.NewGuid();
            // Every NOT NULL column besides the key gets a value, otherwise the insert is
            // rejected; the Guid is spliced in as a quoted literal.
            MetadataDatabase.Execute(_db.ConnectionString, "INSERT INTO WorkFlowMain (GUID, WorkFlow_Name, Disabled, IsTroubleWorkFlow, DaysToCompletion) VALUES ('" + guid + "', 'New service', 0, 0, 5)");

            // One loader serves both lookups inside the using block, which disposes it afterwards.
            using (var loader = new WorkFlowReferenceLoader())
            {
                var found = loader.Load(guid);
                var unknown = loader.Load(Guid.NewGuid());

                Assert.Equal(guid, found.guid);
                Assert.Equal("New service", found.Value);
                // An unknown GUID still yields a reference object, not null: its guid is
                // Guid.Empty and its Value is null, so a miss is detected through the guid rather
                // than a null check on the result.
                Assert.Equal(Guid.Empty, unknown.guid);
                Assert.Null(unknown.Value);
            }
        }
    }
}

namespace Unique.Tests
{
    using System.Linq;
    using Unique.Framework.Security.Model;

    /// <summary>
    /// Seeds one Site record with two changes by two users, then reads them through record history
    /// and through field history with and without administrator rights.
    /// </summary>
    public class RecordHistoryTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;
        /// <summary>
        /// Static so that every test instance sees the same GUIDs. The rows are seeded only by the
        /// first constructor run, and fresh instance values on later tests would not match the
        /// stored rows.
        /// </summary>
        private static readonly Guid Record = Guid.NewGuid(), Alice = Guid.NewGuid(), Bob = Guid.NewGuid();

        public RecordHistoryTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // User_Main is created first, so its presence means the whole schema and seed already
            // exist. Returning here keeps exactly two change rows, which the TotalItems assertion
            // depends on.
            if (Exists("User_Main")) return;
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [User_Main] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [User_Name] nvarchar(50) NULL, [First_Name] nvarchar(50) NULL, [Last_Name] nvarchar(50) NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SchemaKey] nvarchar(255) NOT NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemDataChange] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemRecordReferenceGUID] uniqueidentifier NOT NULL,
                [UserGUID] uniqueidentifier NOT NULL, [ActivityDateTime] datetime NOT NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemDataChangeDetail] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemDataChangeGUID] uniqueidentifier NOT NULL,
                [Field_Name] nvarchar(100) NULL, [Caption] nvarchar(100) NULL, [Value] nvarchar(max) NULL, [Original_Value_Before_Update] nvarchar(max) NULL)");
            // The bulk-edit tables stay empty. With no BulkEditDataChangeAssoc row for either
            // change, the field-history test expects every Change_Type to be Individual.
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemBulkEdit] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [TotalRecords] int NOT NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [BulkEditDataChangeAssoc] ([SystemBulkEditGUID] uniqueidentifier NOT NULL, [SystemDataChangeGUID] uniqueidentifier NOT NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [Site] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Site_Name] nvarchar(50) NULL)");
            // The Bob user has a NULL First_Name while the Alice user has one; this is what lets
            // the Changed_By assertions show a first name for one user and a User_Name for the
            // other.
            MetadataDatabase.Execute(db.ConnectionString, $@"INSERT INTO User_Main VALUES ('{Alice}', 'alice', 'Alice', 'A'), ('{Bob}', 'bob', NULL, 'B');
                INSERT INTO Site VALUES ('{Record}', 'North');
                INSERT INTO SystemRecordReference VALUES ('{Record}', 'Site')");
            // The older change, by Alice: South to North under the stored caption Site name.
            Change(Alice, new DateTime(2024, 1, 2, 3, 4, 5), "Site_Name", "Site name", "South", "North");
            // The newer change, by Bob, has no caption stored, so its detail row carries NULL and
            // the history has to fall back to the field name.
            Change(Bob, new DateTime(2024, 2, 1), "Site_Name", null, "North", "South");
        }

        /// <summary>
        /// OBJECT_ID returns SQL NULL for a missing table, which ExecuteScalar hands back as
        /// DBNull.Value; any other result means the table exists.
        /// </summary>
        private bool Exists(string table)
        {
            using (var c = new System.Data.SqlClient.SqlConnection(_db.ConnectionString))
            {
                c.Open();
                return new System.Data.SqlClient.SqlCommand("SELECT OBJECT_ID('" + table + "')", c).ExecuteScalar() != DBNull.Value;
            }
        }

        /// <summary>
        /// Writes one SystemDataChange header and one SystemDataChangeDetail row linked by a fresh
        /// change GUID. The detail VALUES list follows the column order, so newValue lands in Value
        /// and oldValue in Original_Value_Before_Update. A null caption becomes an unquoted SQL
        /// NULL and any other text a quoted literal. The timestamp keeps its seconds, which the
        /// exact Unix time asserted later needs.
        /// </summary>
        private void Change(Guid user, DateTime when, string field, string caption, string oldValue, string newValue)
        {
            Guid change = Guid.NewGuid();
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO SystemDataChange VALUES ('{change}', '{Record}', '{user}', '{when:yyyy-MM-dd HH:mm:ss}');
                INSERT INTO SystemDataChangeDetail VALUES ('{Guid.NewGuid()}', '{change}', '{field}', {(caption == null ? "NULL" : "'" + caption + "'")}, '{newValue}', '{oldValue}')");
        }

        [Fact]
        public void ARecordsChangesComeNewestFirstWithTheFieldNameWhereNoCaptionWasStored()
        {
            // Record history is looked up by record GUID alone, with a UserPrivileges that has
            // nothing set. Both users' changes still come back, so this path is not narrowed to
            // the caller's own changes the way field history is.
            var page = RecordHistory.GetRecordHistory(new FieldHistoryLookupValues { RecordGuid = Record.ToString(), Page = 1 }, new UserPrivileges());

            Assert.Equal(2, page.TotalItems);
            // Newest first: Bob's later change comes first and, lacking a stored caption, shows
            // the field name Site_Name; Alice's earlier change shows its caption.
            Assert.Equal(new[] { "Site_Name", "Site name" }, page.Items.Select(i => i.Caption));
            // Index 1 is the older change, the one the Alice user made.
            var first = page.Items[1];
            // Old_Value comes from Original_Value_Before_Update and New_Value from Value, giving
            // South then North. User_Name is the User_Name column of User_Main, not the first
            // name.
            Assert.Equal(("South", "North", "alice"), (first.Old_Value, first.New_Value, first.User_Name));
            // 1704164645 is the number of seconds from the Unix epoch to the timestamp Change
            // stored for the Alice user, read as UTC, so the conversion adds no local time-zone
            // offset.
            Assert.Equal(1704164645L, first.UnixActivityDate);
        }

        [Fact]
        public void AUserWhoIsNoAdministratorSeesOnlyTheChangesHeMade()
        {
            // No record GUID is given, so the lookup covers this field on every record of the Site
            // schema.
            var lookup = new FieldHistoryLookupValues { SchemaKey = "Site", FieldName = "Site_Name", Page = 1 };

            // Without the administrator flag, only changes whose UserGUID matches the caller come
            // back, so Bob sees his one change.
            var bobs = FieldChangeHistory.GetFieldChangeHistory(lookup, new UserPrivileges { UserGUID = Bob });
            // The administrator flag lifts that filter; both changes return, newest first.
            var all = FieldChangeHistory.GetFieldChangeHistory(lookup, new UserPrivileges { UserGUID = Bob, IsSystemAdministrator = true });

            Assert.Equal(new[] { "bob" }, bobs.Items.Select(i => i.Changed_By));
            // Changed_By is the first name when one is stored (Alice) and the User_Name when
            // First_Name is NULL (bob).
            Assert.Equal(new[] { "bob", "Alice" }, all.Items.Select(i => i.Changed_By));
            Assert.All(all.Items, i => Assert.Equal("Individual", i.Change_Type));
        }
    }
}

namespace Unique.Tests
{
    using Unique.Framework.Logging.Data;
    using Unique.Framework.Logging.Model;
    using Unique.Framework.Security.Model;

    /// <summary>
    /// Logs one action for a primary record and reads the written rows back with raw SQL.
    /// </summary>
    public class CustomHistoryLoggerTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public CustomHistoryLoggerTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // The single OBJECT_ID check on User_Activity_Log decides for the whole BEGIN...END
            // batch, so all these tables are created together or not at all.
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('User_Activity_Log') IS NULL BEGIN
                CREATE TABLE [User_Activity_Log] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [UserGUID] uniqueidentifier NOT NULL, [ActionGUID] uniqueidentifier NOT NULL,
                    [Activity_Date] datetime NOT NULL, [Source] nvarchar(50) NULL, [WorkOrderNumber] nvarchar(50) NULL);
                CREATE TABLE [UserActivityLogPrimaryRecord] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [LogGUID] uniqueidentifier NOT NULL, [Name_or_Number] nvarchar(255) NULL);
                CREATE TABLE [UserActivityLogFieldDetail] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [UserActivityLogGUID] uniqueidentifier NOT NULL,
                    [UserActivityLogPrimaryRecordGUID] uniqueidentifier NULL, [RecordGUID] uniqueidentifier NULL, [FieldCustomizationGUID] uniqueidentifier NOT NULL,
                    [Old_Value] nvarchar(max) NULL, [New_Value] nvarchar(max) NULL, [Old_Object] varbinary(max) NULL);
                CREATE TABLE [User_Activity_Log_RelatedGUID] ([LogGUID] uniqueidentifier NOT NULL, [RelatedGUID] uniqueidentifier NOT NULL);
                CREATE TABLE [System_Action_Key_Definition] ([GUID] uniqueidentifier NOT NULL, [Action_Key] nvarchar(100) NOT NULL PRIMARY KEY, [Action_Name] nvarchar(100) NULL);
                CREATE TABLE [FieldCustomization] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Original_Field_Name] nvarchar(100) NULL, [Table_Name] nvarchar(100) NULL,
                    [Custom_Field_Name] nvarchar(100) NULL, [Mask] nvarchar(100) NULL, [Minimum_Length] tinyint NULL, [Maximum_Length] tinyint NULL, [Data_Type] nvarchar(50) NULL,
                    [Is_Drop_Down] bit NULL, [Is_Currency] bit NULL, [Required_By_Admin] bit NULL, [Required_By_System] bit NULL, [Custom_Field_Help] nvarchar(max) NULL,
                    [Visible_In_SP] bit NULL, [VersionStamp] rowversion) END");
        }

        /// <summary>
        /// Opens its own connection to read back what the logger wrote and returns the first column
        /// of the first row. COUNT(*) comes back as a boxed int, which is why it can equal the int
        /// 1 below.
        /// </summary>
        private object Scalar(string sql)
        {
            using (var c = new System.Data.SqlClient.SqlConnection(_db.ConnectionString))
            {
                c.Open();
                return new System.Data.SqlClient.SqlCommand(sql, c).ExecuteScalar();
            }
        }

        [Fact]
        public void AnEntryIsWrittenForTheActionWithItsRecordAndTheFieldItsValueComesFrom()
        {
            Guid action = Guid.NewGuid(), customization = Guid.NewGuid(), user = Guid.NewGuid(), record = Guid.NewGuid();
            // The action key string maps to the action GUID, and the FieldCustomization row
            // matches the lookup table and field named in PrimaryRecord below; the logger has to
            // resolve both.
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO System_Action_Key_Definition VALUES ('{action}', 'Subscribers.UPDATE.ResetPassword', 'Reset password');
                INSERT INTO FieldCustomization (GUID, Original_Field_Name, Table_Name, Custom_Field_Name) VALUES ('{customization}', 'User_Name', 'SubscriberMain', 'Login')");
            // The model names its action only by ActionKey and its field only by LookupTableName
            // and LookupFieldName; no GUID is set for either.
            var model = new CustomLogModel
            {
                MainLogModel = new MainLogInfoModel { Privileges = new UserPrivileges { UserGUID = user, Source = "Web" }, ActionKey = "Subscribers.UPDATE.ResetPassword" },
                PrimaryRecord = new PrimaryRecordLogModel { RecordGUID = record, Value = "jdoe", LookupTableName = "SubscriberMain", LookupFieldName = "User_Name" }
            };

            // The checks below run after disposal and read through separate connections, so they
            // see only what the logger left in the database.
            using (var logger = new CustomHistoryLogger())
            {
                logger.Log(model);
            }

            // Log writes the GUIDs it resolved back into the very model objects it was given.
            Assert.Equal(action, model.MainLogModel.ActionGUID);
            Assert.Equal(customization, model.PrimaryRecord.FieldCustomizationGUID);
            // The Source set on the privileges is stored on the log row found by user and action.
            Assert.Equal("Web", Scalar($"SELECT Source FROM User_Activity_Log WHERE UserGUID = '{user}' AND ActionGUID = '{action}'"));
            // One joined row proves the whole set was written once. It needs the log row, a
            // primary-record row named by the value, and a related-GUID row for the record. It
            // also needs a field-detail row tied to both the log and that primary-record row,
            // carrying the record, the resolved customization and the value as New_Value.
            Assert.Equal(1, Scalar($@"SELECT COUNT(*) FROM User_Activity_Log l JOIN UserActivityLogPrimaryRecord p ON p.LogGUID = l.GUID AND p.Name_or_Number = 'jdoe'
                JOIN User_Activity_Log_RelatedGUID r ON r.LogGUID = l.GUID AND r.RelatedGUID = '{record}'
                JOIN UserActivityLogFieldDetail d ON d.UserActivityLogGUID = l.GUID AND d.UserActivityLogPrimaryRecordGUID = p.GUID AND d.RecordGUID = '{record}'
                    AND d.FieldCustomizationGUID = '{customization}' AND d.New_Value = 'jdoe'"));
        }
    }
}

namespace Unique.Tests
{
    using System.Linq;
    using Unique.Meta.Custom;
    using Unique.Meta.Custom.Building;

    /// <summary>
    /// Covers two library lookups: a set's buttons, and the connection groups reachable from a
    /// building.
    /// </summary>
    public class CustomLibraryTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public CustomLibraryTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // One guard on StandardButton decides whether all seven tables are created.
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('StandardButton') IS NULL BEGIN
                CREATE TABLE [StandardButton] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [StandardSetDeviceGUID] uniqueidentifier NOT NULL, [StandardDirectoryGUID] uniqueidentifier NULL,
                    [Is_Primary] bit NOT NULL, [Button_Number] int NOT NULL, [Button_Type] int NOT NULL);
                CREATE TABLE [StandardDirectory] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Standard_Directory_Number] nvarchar(20) NULL);
                CREATE TABLE [StandardFeature] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [StandardButtonGUID] uniqueidentifier NULL, [Switch_Feature_Text] nvarchar(50) NULL);
                CREATE TABLE [Building] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY);
                CREATE TABLE [Terminal] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [BuildingGUID] uniqueidentifier NULL);
                CREATE TABLE [TerminalConnection] ([TerminalGUID] uniqueidentifier NOT NULL, [ConnectionGroupGUID] uniqueidentifier NOT NULL);
                CREATE TABLE [ConnectionGroup] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Connection_Name] nvarchar(50) NULL) END");
        }

        [Fact]
        public void ASetsButtonsComeInButtonOrderWithTheirDirectoryNumberAndFeatures()
        {
            Guid set = Guid.NewGuid(), dir = Guid.NewGuid(), first = Guid.NewGuid(), second = Guid.NewGuid();
            // The button numbered 2 is inserted before the one numbered 1. Only number 1 has a
            // directory, the feature belongs to number 2, and a third button belongs to a
            // different set.
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO StandardDirectory VALUES ('{dir}', '4711');
                INSERT INTO StandardButton VALUES ('{second}', '{set}', NULL, 0, 2, 1), ('{first}', '{set}', '{dir}', 1, 1, 0), ('{Guid.NewGuid()}', '{Guid.NewGuid()}', NULL, 0, 1, 0);
                INSERT INTO StandardFeature VALUES ('{Guid.NewGuid()}', '{second}', 'Call park')");

            var buttons = SetButtonLibrary.FetchButtons(set.ToString());

            // Buttons come back by Button_Number rather than insertion order. The other set's
            // button is left out although it also has number 1.
            Assert.Equal(new[] { first, second }, buttons.Select(b => b.GUID));
            Assert.Equal("4711", buttons[0].Standard_Directory_Number);
            // A button without a directory still comes back, with a null directory number.
            Assert.Null(buttons[1].Standard_Directory_Number);
            // StandardFeatures is an empty collection, not null, for a button without features.
            Assert.Empty(buttons[0].StandardFeatures);
            Assert.Equal("Call park", buttons[1].StandardFeatures.Single().Switch_Feature_Text);
        }

        [Fact]
        public void ABuildingsConnectionsAreTheGroupsWiredToItsTerminals()
        {
            Guid building = Guid.NewGuid(), terminal = Guid.NewGuid(), other = Guid.NewGuid(), group = Guid.NewGuid();
            // Only one terminal is in the building, and it is wired to Riser A. The other terminal
            // has no building, Riser B has no wiring, and the second building has no terminal.
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO Building VALUES ('{building}'), ('{Guid.NewGuid()}');
                INSERT INTO Terminal VALUES ('{terminal}', '{building}'), ('{other}', NULL);
                INSERT INTO ConnectionGroup VALUES ('{group}', 'Riser A'), ('{Guid.NewGuid()}', 'Riser B');
                INSERT INTO TerminalConnection VALUES ('{terminal}', '{group}')");

            var items = BuildingConnectionInfoLib.FetchConnectionItems(building.ToString());

            // The result follows building to terminal to TerminalConnection to ConnectionGroup, so
            // exactly the one wired group comes back with its name.
            Assert.Equal(new[] { (group, "Riser A") }, items.Select(i => (i.GUID, i.Connection_Name)));
        }
    }
}

namespace Unique.Tests
{
    using System.Linq;
    using Unique.SwitchAPI.CALTETIX.Query;

    public class CaltetixQueryTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public CaltetixQueryTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            // The bit columns carry defaults, so seeding can name just the key, switch, domain
            // name and profile.
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('CALTETIXUser') IS NULL BEGIN
                CREATE TABLE [CALTETIXUser] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SwitchGUID] uniqueidentifier NOT NULL, [CALTETIX_User_Domain_Name] nvarchar(100) NULL,
                    [CALTETIX_User_First_Name] nvarchar(50) NULL, [CALTETIX_User_Last_Name] nvarchar(50) NULL, [CALTETIX_User_Sync_With_PDC] bit NOT NULL DEFAULT 0,
                    [CALTETIX_User_Phonetic_First_Name] nvarchar(50) NULL, [CALTETIX_User_Phonetic_Last_Name] nvarchar(50) NULL, [CALTETIXUserProfileGUID] uniqueidentifier NOT NULL,
                    [CALTETIX_User_Administrator] bit NOT NULL DEFAULT 0, [CALTETIX_User_Licensed] bit NULL, [CALTETIX_User_Licensed_Mailbox_User] bit NULL);
                CREATE TABLE [SubscriberMain] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [User_Name] nvarchar(100) NULL) END");
        }

        [Fact]
        public void TheSwitchsUsersWithoutASubscriberOfTheirNameAreListed()
        {
            Guid sw = Guid.NewGuid(), profile = Guid.NewGuid();
            // The subscriber's User_Name matches the switch's first user. The switch's second user
            // has no subscriber, and the third user belongs to another switch.
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO SubscriberMain VALUES ('{Guid.NewGuid()}', 'jdoe');
                INSERT INTO CALTETIXUser (GUID, SwitchGUID, CALTETIX_User_Domain_Name, CALTETIXUserProfileGUID) VALUES
                    ('{Guid.NewGuid()}', '{sw}', 'jdoe', '{profile}'), ('{Guid.NewGuid()}', '{sw}', 'asmith', '{profile}'), ('{Guid.NewGuid()}', '{Guid.NewGuid()}', 'bjones', '{profile}')");

            var users = ListCaltetixUsersMissingSubscriberCommand.LoadList(sw);

            // The first user is dropped because a subscriber with that User_Name exists, and the
            // third because of its switch, leaving only asmith.
            Assert.Equal(new[] { "asmith" }, users.Select(u => u.CALTETIXUserDomainName));
        }
    }
}

namespace Unique.Tests
{
    using Unique.Meta.Process;

    /// <summary>
    /// Checks how the download block size is taken from the SystemSettings table.
    /// </summary>
    public class DownloadFileDataTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public DownloadFileDataTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemSettings') IS NULL CREATE TABLE [SystemSettings] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [Setting_Name] nvarchar(100) NOT NULL, [Setting_Value] nvarchar(max) NULL, [Category] nvarchar(50) NULL, [System_Setting_Description] nvarchar(max) NULL,
                [Data_Type] int NOT NULL DEFAULT 0, [Min_Number_Value] int NOT NULL DEFAULT 0, [Max_Number_Value] int NOT NULL DEFAULT 0)");
        }

        private int BlockSizeWithSetting(string value)
        {
            // Clearing the table first leaves exactly one setting row, so the second call does not
            // see the value written by the first.
            MetadataDatabase.Execute(_db.ConnectionString, "DELETE FROM SystemSettings; INSERT INTO SystemSettings (GUID, Setting_Name, Setting_Value) VALUES ('"
                + Guid.NewGuid() + "', 'Upload file block size', '" + value + "')");
            // A fresh instance per call means no block size carries over; SetInitialBlockSize has
            // to run before BlockSize is read.
            var download = new DownloadFileData();
            download.SetInitialBlockSize();
            return download.BlockSize;
        }

        [Fact]
        public void ADownloadMovesTheConfiguredBlockSizeButNeverLessThanOneK()
        {
            Assert.Equal(4096, BlockSizeWithSetting("4096"));
            // A setting of 4096 is used as it is, while 100 falls below the floor and yields 1024.
            Assert.Equal(1024, BlockSizeWithSetting("100"));
        }
    }
}

namespace Unique.Tests
{
    using Unique.Framework.CallRecord.UCEPricing;
    using PricingDTO = Unique.DTO.Table.UCECallTypePricing.DTOBasic;
    using GroupDTO = Unique.DTO.Table.UCECallPricingGroup.DTOBasic;

    /// <summary>
    /// Works in memory on how a call type picks its pricing for a pricing group.
    /// </summary>
    public class PricingCallTypeItemTests
    {
        [Fact]
        public void ASitesGroupTakesOnlyItsOwnPricingAndWithoutAGroupASoleOneServes()
        {
            Guid north = Guid.NewGuid(), south = Guid.NewGuid();
            var item = new PricingCallTypeItem();
            var northPricing = new PricingDTO { CallPricingGroupGUID = north };
            // Indexes one pricing under the north group's GUID.
            item.IndexPricingAssoc(northPricing);

            // Assert.Same shows the resolver hands back the indexed instance itself.
            Assert.Same(northPricing, item.ResolvePricingAssoc(new PricingGroupMain(new GroupDTO { GUID = north })));
            // A group with no indexed pricing gets null; the north pricing is not used as a
            // fallback even though it is the only one.
            Assert.Null(item.ResolvePricingAssoc(new PricingGroupMain(new GroupDTO { GUID = south })));
            // With no group, the only indexed pricing is returned.
            Assert.Same(northPricing, item.ResolvePricingAssoc(null));

            item.IndexPricingAssoc(new PricingDTO { CallPricingGroupGUID = south });
            // Once two pricings are indexed, a call without a group has no single candidate and
            // returns null.
            Assert.Null(item.ResolvePricingAssoc(null));
        }
    }
}

namespace Unique.Tests
{
    using System.Linq;
    using Unique.Framework.WorkFlow.Data;

    /// <summary>
    /// Loads a workflow with its nested time frames, work centers, fields and components, and tries
    /// one unknown GUID.
    /// </summary>
    public class WorkFlowDataLoaderTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public WorkFlowDataLoaderTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('WorkFlowMain') IS NULL BEGIN
                CREATE TABLE [WorkFlowMain] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [WorkFlow_Name] nvarchar(100) NULL, [Disabled] bit NOT NULL,
                    [IsTroubleWorkFlow] bit NOT NULL, [DaysToCompletion] int NOT NULL);
                CREATE TABLE [WorkFlowTimeFrame] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [WorkFlowGUID] uniqueidentifier NOT NULL, [Time_Frame] tinyint NOT NULL);
                CREATE TABLE [WorkFlowWorkCenterAssociation] ([GUID] uniqueidentifier NOT NULL, [WorkFlowGUID] uniqueidentifier NOT NULL, [WorkCenterGUID] uniqueidentifier NOT NULL,
                    [Time_Frame] tinyint NOT NULL, [Optional_Stop] bit NULL, [PositionInTimeFrame] tinyint NOT NULL);
                CREATE TABLE [WorkFlowCustomField] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [Group_Name] nvarchar(50) NULL, [Field_Name] nvarchar(50) NULL, [Field_Type] tinyint NOT NULL);
                CREATE TABLE [WorkFlowFieldAssociation] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [WorkFlowWorkCenterAssocGUID] uniqueidentifier NOT NULL,
                    [WorkFlowCustomFieldGUID] uniqueidentifier NOT NULL, [Required] bit NOT NULL, [Position] int NOT NULL);
                CREATE TABLE [WorkFlowComponentAssociation] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [WorkFlowWorkCenterAssocGUID] uniqueidentifier NOT NULL,
                    [Data_Component] tinyint NOT NULL, [Required] bit NOT NULL, [Position] int NOT NULL) END");
        }

        [Fact]
        public void AWorkFlowComesWithItsTimeFramesWorkCentersFieldsAndComponentsInOrder()
        {
            Guid flow = Guid.NewGuid(), install = Guid.NewGuid(), test = Guid.NewGuid(), field = Guid.NewGuid();
            // The time frames go in as 2 then 1, with install in frame 1 and test in frame 2.
            // Install gets one field association to the seeded custom field and one to a GUID with
            // no WorkFlowCustomField row. Test gets component 7 at position 2 and component 5 at
            // position 1.
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO WorkFlowMain VALUES ('{flow}', 'Repair', 0, 1, 3);
                INSERT INTO WorkFlowTimeFrame VALUES ('{Guid.NewGuid()}', '{flow}', 2), ('{Guid.NewGuid()}', '{flow}', 1);
                INSERT INTO WorkFlowWorkCenterAssociation VALUES ('{install}', '{flow}', '{Guid.NewGuid()}', 1, 0, 0), ('{test}', '{flow}', '{Guid.NewGuid()}', 2, 0, 0);
                INSERT INTO WorkFlowCustomField VALUES ('{field}', 'Line', 'Cable pair', 0);
                INSERT INTO WorkFlowFieldAssociation VALUES ('{Guid.NewGuid()}', '{install}', '{field}', 1, 1), ('{Guid.NewGuid()}', '{install}', '{Guid.NewGuid()}', 0, 2);
                INSERT INTO WorkFlowComponentAssociation VALUES ('{Guid.NewGuid()}', '{test}', 7, 0, 2), ('{Guid.NewGuid()}', '{test}', 5, 1, 1)");

            using (var loader = new WorkFlowDataLoader())
            {
                var model = loader.LoadData(flow);
                // TryLoadData on an unknown GUID returns a model instead of failing.
                var missing = loader.TryLoadData(Guid.NewGuid());

                Assert.True(model.IsLoaded);
                Assert.True(model.DTO.IsTroubleWorkFlow);
                // Time frames come back ascending by TimeFrame, the reverse of insertion order.
                Assert.Equal(new byte[] { 1, 2 }, model.TimeFrames.Select(t => t.DTO.TimeFrame));
                // Each work center lands under the time frame equal to its Time_Frame column.
                var installCenter = model.TimeFrames[0].WorkCenters.Single();
                Assert.Equal(install, installCenter.DTO.GUID);
                // The association whose custom field does not exist is left out, so only Cable
                // pair remains.
                Assert.Equal(new[] { "Cable pair" }, installCenter.Fields.Select(f => f.Definition.FieldName));
                // The components come back as 5 then 7, reversing insertion order and following
                // their Position values 1 and 2.
                Assert.Equal(new byte[] { 5, 7 }, model.TimeFrames[1].WorkCenters.Single().Components.Select(c => c.Assoc.DataComponent));
                Assert.False(missing.IsLoaded);
                // A missing workflow is reported by IsLoaded false and a null DTO.
                Assert.Null(missing.DTO);
            }
        }
    }
}

namespace Unique.Tests
{
    using Unique.SwitchAPI.CALTETIX.Query;

    /// <summary>
    /// Lists the records of one table that have sync errors, filtered by change status.
    /// </summary>
    public class FailedRecordQueryTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public FailedRecordQueryTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemDataChangeSyncError') IS NULL BEGIN
                CREATE TABLE [SystemRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SchemaKey] nvarchar(255) NOT NULL);
                CREATE TABLE [SystemDataChange] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemRecordReferenceGUID] uniqueidentifier NOT NULL, [ChangeStatus] tinyint NOT NULL);
                CREATE TABLE [SystemDataChangeSyncError] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemDataChangeGUID] uniqueidentifier NOT NULL) END");
        }

        /// <summary>
        /// Registers a record for the given table. For each status it adds one change with that
        /// ChangeStatus plus a sync error on it; passing no status leaves a record with no changes.
        /// </summary>
        private Guid Record(string table, params byte[] failedChangeStatuses)
        {
            Guid record = Guid.NewGuid();
            MetadataDatabase.Execute(_db.ConnectionString, $"INSERT INTO SystemRecordReference VALUES ('{record}', '{table}')");
            foreach (byte status in failedChangeStatuses)
            {
                Guid change = Guid.NewGuid();
                MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO SystemDataChange VALUES ('{change}', '{record}', {status});
                    INSERT INTO SystemDataChangeSyncError VALUES ('{Guid.NewGuid()}', '{change}')");
            }
            return record;
        }

        [Fact]
        public void ATablesRecordsWithASyncErrorOnAnUnsyncedChangeAreListedOnce()
        {
            // twice has two erroring changes, with statuses 0 and 1; synced has an error only on a
            // status 2 change; clean has no changes; otherTable errs on status 1 in another table.
            Guid twice = Record("CALTETIXStation", 0, 1), synced = Record("CALTETIXStation", 2), clean = Record("CALTETIXStation"), otherTable = Record("CALTETIXUser", 1);

            using (var query = new ListFailedRecordsByTable())
            {
                // Only twice comes back, and only once although it has two erroring changes.
                // Status 2 is excluded despite its error, and so is the other table's record.
                Assert.Equal(new[] { twice }, query.Load("CALTETIXStation"));
            }
        }
    }
}

namespace Unique.Tests
{
    using System.Collections.Generic;
    using Unique.DTO.Util;
    using Unique.WorkOrder;

    /// <summary>
    /// Pure calculation of working time across days, with no database.
    /// </summary>
    public class WorkOrderMetricsTests
    {
        [Fact]
        public void AnActivityOverSeveralDaysCountsOnlyBusinessHoursSkippingDaysOff()
        {
            // Days are keyed by English day name; TimeRange(0, 0) gives Saturday and Sunday no
            // working time.
            var hours = new Dictionary<string, TimeRange>
            {
                { "Monday", new TimeRange(800, 1700) }, { "Tuesday", new TimeRange(800, 1700) },
                { "Wednesday", new TimeRange(800, 1700) }, { "Thursday", new TimeRange(800, 1700) },
                { "Friday", new TimeRange(800, 1700) }, { "Saturday", new TimeRange(0, 0) }, { "Sunday", new TimeRange(0, 0) }
            };
            // Friday 15:00 to Tuesday 09:30, with Monday a day off: 2 h Friday, then 1 h 30 on Tuesday.
            var activity = new WorkCenterActivity { StartTime = new DateTime(2024, 3, 1, 15, 0, 0), EndTime = new DateTime(2024, 3, 5, 9, 30, 0) };

            // The day-off list holds the Monday of that span at midnight, which removes Monday
            // although its hours are set.
            var delta = Metrics.CalcTotalDeltaForActivity(activity, hours, new List<DateTime> { new DateTime(2024, 3, 4) });

            // 120 minutes on Friday from 15:00 to the 1700 close, none for the weekend or Monday,
            // and 90 on Tuesday from the 800 opening to 09:30: 120 + 90 = 210.
            Assert.Equal(TimeSpan.FromMinutes(210), delta);
        }
    }
}
