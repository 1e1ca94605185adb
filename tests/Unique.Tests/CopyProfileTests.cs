using System;
using System.Data.SqlClient;
using Unique.Framework.Security.Model;
using Unique.Meta.Cache;
using Unique.Meta.Custom;
using Unique.Meta.Setting;
using Xunit;

namespace Unique.Tests
{
    public class CopyProfileTests : IClassFixture<MetadataDatabase>
    {
        private readonly MetadataDatabase _db;

        public CopyProfileTests(MetadataDatabase db)
        {
            _db = db;
            DAOSettings.OverrideConnectionString = db.ConnectionString;
            MetadataCache.Instance.SchemaCache = null;
            if (Scalar("SELECT OBJECT_ID('ProfileActionAssoc')") != DBNull.Value) return;
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('Profile_Main') IS NULL CREATE TABLE [Profile_Main] ([GUID] uniqueidentifier NOT NULL,
                [Profile_Name] nvarchar(50) NOT NULL PRIMARY KEY, [Description] nvarchar(255) NULL, [Limit_By_Ownership] bit NOT NULL DEFAULT 0, [Disabled] bit NOT NULL DEFAULT 0)");
            MetadataDatabase.Execute(db.ConnectionString, @"CREATE TABLE [ProfileMenuAssoc] ([GUID] uniqueidentifier NOT NULL, [ProfileGUID] uniqueidentifier NOT NULL,
                [SystemID] int NOT NULL, [MenuKey] nvarchar(100) NOT NULL, [Enabled] bit NOT NULL, [Visible] bit NOT NULL);
                CREATE TABLE [ProfileActionAssoc] ([GUID] uniqueidentifier NOT NULL, [ProfileGUID] uniqueidentifier NOT NULL, [ActionKey] nvarchar(100) NOT NULL,
                [Enabled] bit NOT NULL, [Visible] bit NOT NULL);
                CREATE TABLE [Profile_Work_Center_Association] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [ProfileGUID] uniqueidentifier NOT NULL, [WorkCenterGUID] uniqueidentifier NOT NULL);
                CREATE TABLE [ProfileAdministrator] ([AdministratorProfileGUID] uniqueidentifier NOT NULL, [ProfileGUID] uniqueidentifier NOT NULL);
                CREATE TABLE [ProfileSwitchAssoc] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [ProfileGUID] uniqueidentifier NOT NULL, [SwitchGUID] uniqueidentifier NOT NULL,
                [Grant_SMA_Permission] bit NOT NULL);
                CREATE TABLE [SystemNewRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [MetadataKey] nvarchar(255) NULL, [ParentRecordTypes] nvarchar(max) NULL,
                [UserGUID] uniqueidentifier NOT NULL, [ParentGUID] nvarchar(max) NULL, [VersionStamp] rowversion);
                CREATE TABLE [SystemPendingNew] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [SystemNewRecordReferenceGUID] uniqueidentifier NOT NULL, [SchemaKey] nvarchar(255) NOT NULL,
                [FieldName] nvarchar(100) NOT NULL, [Value] nvarchar(max) NULL, [Raw_Value] nvarchar(max) NULL, [LastModifiedDateTime] datetime NOT NULL, [CellError] nvarchar(max) NULL,
                [VersionStamp] rowversion)");
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemRecordReference') IS NULL CREATE TABLE [SystemRecordReference] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [UserGUID] uniqueidentifier NULL, [SchemaKey] nvarchar(255) NOT NULL, [LookupKey] nvarchar(1024) NOT NULL, [AddSource] tinyint NOT NULL, [CreateDateTime] datetime NOT NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemDataChange') IS NULL CREATE TABLE [SystemDataChange] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [SystemRecordReferenceGUID] uniqueidentifier NOT NULL, [UserGUID] uniqueidentifier NOT NULL, [ActivityDateTime] datetime NOT NULL,
                [ChangeType] tinyint NOT NULL, [ChangeSource] tinyint NOT NULL, [ChangeStatus] tinyint NOT NULL)");
            MetadataDatabase.Execute(db.ConnectionString, @"IF OBJECT_ID('SystemDataChangeDetail') IS NULL CREATE TABLE [SystemDataChangeDetail] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [SystemDataChangeGUID] uniqueidentifier NOT NULL, [Field_Name] nvarchar(100) NULL, [Value] nvarchar(max) NULL, [Raw_Value] nvarchar(max) NULL,
                [Original_Value_Before_Update] nvarchar(max) NULL, [Original_Raw_Value_Before_Update] nvarchar(max) NULL, [OldGUID] uniqueidentifier NULL, [NewGUID] uniqueidentifier NULL)");
        }

        private object Scalar(string sql)
        {
            using (var c = new SqlConnection(_db.ConnectionString))
            {
                c.Open();
                return new SqlCommand(sql, c).ExecuteScalar();
            }
        }

        private Guid AddProfile(string name)
        {
            Guid guid = Guid.NewGuid();
            MetadataDatabase.Execute(_db.ConnectionString, $@"INSERT INTO Profile_Main (GUID, Profile_Name, Description, Limit_By_Ownership, Disabled) VALUES ('{guid}', '{name}', 'Staff', 1, 0);
                INSERT INTO ProfileMenuAssoc VALUES ('{Guid.NewGuid()}', '{guid}', 1, 'Main.Reports', 1, 0);
                INSERT INTO ProfileActionAssoc VALUES ('{Guid.NewGuid()}', '{guid}', 'Site.UPDATE', 1, 1)");
            return guid;
        }

        private static UserPrivileges User(params string[] actionKeys)
        {
            var profile = new ProfilePrivileges { ProfileGUID = Guid.NewGuid() };
            foreach (string key in actionKeys) profile.ActionKeyList.Add(key, new ResourcePermission { Enabled = true, Visible = true });
            var user = new UserPrivileges { UserGUID = Guid.NewGuid(), UserName = "alice" };
            user.ProfileAssoc.Add(profile);
            return user;
        }

        [Fact]
        public void AProfileIsCopiedUnderANewNameWithItsAssociationsAndTheStagedFieldsAreGone()
        {
            Guid original = AddProfile("Clerk");

            CommandArgs result = new CopyProfile().RunCommand(new CommandArgs { RecordGuid = original.ToString(), ActionKey = "Profiles.Copy" }, User("Profiles", "Profile_Main"));

            Assert.Equal((CommandStatus.Completed, "Copy of Clerk created."), (result.Status, result.Message));
            Guid copy = (Guid)Scalar("SELECT GUID FROM Profile_Main WHERE Profile_Name = 'Copy of Clerk'");
            Assert.Equal(copy, result.ResultSet.Tables[0].Rows[0].Data[0]);
            Assert.NotEqual(original, copy);
            Assert.Equal(true, Scalar($"SELECT Limit_By_Ownership FROM Profile_Main WHERE GUID = '{copy}'"));
            Assert.Equal("Main.Reports", Scalar($"SELECT MenuKey FROM ProfileMenuAssoc WHERE ProfileGUID = '{copy}'"));
            Assert.Equal("Site.UPDATE", Scalar($"SELECT ActionKey FROM ProfileActionAssoc WHERE ProfileGUID = '{copy}'"));
            Assert.Equal("Profile_Main", Scalar($"SELECT SchemaKey FROM SystemRecordReference WHERE GUID = '{copy}'"));
            Assert.Equal(0, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM SystemPendingNew")) + Convert.ToInt32(Scalar("SELECT COUNT(*) FROM SystemNewRecordReference")));
        }

        [Fact]
        public void ACopyWhoseNameIsTakenIsRefusedAndWritesNothing()
        {
            Guid original = AddProfile("Auditor");
            AddProfile("Copy of Auditor");

            CommandArgs result = new CopyProfile().RunCommand(new CommandArgs { RecordGuid = original.ToString(), ActionKey = "Profiles.Copy" }, User("Profiles", "Profile_Main"));

            Assert.Equal(CommandStatus.Error, result.Status);
            Assert.Equal("The profile name, Copy of Auditor is already in use.  Please rename that profile before making another copy.", result.Message);
            Assert.Equal(2, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM Profile_Main WHERE Profile_Name LIKE '%Auditor'")));
        }

        [Fact]
        public void AUserWithoutTheTablesInsertRightGetsTheMissingRightAndNothingStaysStaged()
        {
            Guid original = AddProfile("Operator");

            var error = Assert.ThrowsAny<Exception>(() => new CopyProfile().RunCommand(new CommandArgs { RecordGuid = original.ToString(), ActionKey = "Profiles.Copy" }, User("Profiles")));

            Assert.Equal("You do not have permission to perform this change. Missing: Profile_Main.INSERT.", error.Message);
            Assert.Equal(0, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM Profile_Main WHERE Profile_Name = 'Copy of Operator'")));
            Assert.Equal(0, Convert.ToInt32(Scalar("SELECT COUNT(*) FROM SystemPendingNew")) + Convert.ToInt32(Scalar("SELECT COUNT(*) FROM SystemNewRecordReference")));
        }
    }
}
