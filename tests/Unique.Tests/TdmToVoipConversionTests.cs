/*
 * Tests TDM-to-VoIP conversion against a metadata database of association items. TdmToVoipDatabase
 * is an xUnit class fixture: it is created once for the test class, creates the table, inserts the
 * items and disposes the database when done. Each test instance points both DAO settings at that
 * database. LobbyProject then loads the Lobby items and pairs them with a TDM set's field values.
 */
using System;
using System.Collections.Generic;
using Unique.Meta.Setting;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// The metadata database with two association sets (TDMToVoipAssociationItems): the Lobby set
    /// maps an AS5300 phone's location from the TDM room and jack, and its cost center with a
    /// default; the Warehouse set maps one other field.
    /// </summary>
    public sealed class TdmToVoipDatabase : IDisposable
    {
        public readonly MetadataDatabase Db = new MetadataDatabase();
        /// <summary>
        /// Static, so tests read the set GUIDs without holding the fixture; they are new on every
        /// run.
        /// </summary>
        public static readonly Guid Lobby = Guid.NewGuid(), Warehouse = Guid.NewGuid();

        public TdmToVoipDatabase()
        {
            MetadataDatabase.Execute(Db.ConnectionString, @"CREATE TABLE [TDMToVoipAssociationItems] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY,
                [TDMToVoipAssociationMainGuid] uniqueidentifier NOT NULL, [To_Switch_Field_Group] nvarchar(100) NULL, [To_Switch_Field] nvarchar(100) NULL,
                [From_Switch_Field] nvarchar(200) NULL, [Translation_Main_Guid] uniqueidentifier NULL, [Default_Value] nvarchar(100) NULL, [Overwrite_Existing] bit NOT NULL)");
            // As the tests show, <<Name>> placeholders are filled from the TDM set's fields,
            // Default_Value is used when the field is empty, and Overwrite_Existing decides
            // whether an existing phone's value is replaced.
            MetadataDatabase.Execute(Db.ConnectionString, @"INSERT INTO TDMToVoipAssociationItems
                (GUID, TDMToVoipAssociationMainGuid, To_Switch_Field_Group, To_Switch_Field, From_Switch_Field, Default_Value, Overwrite_Existing) VALUES
                ('" + Guid.NewGuid() + "', '" + Lobby + @"', 'Location', 'Location_Description', 'Room <<Room>>, jack <<Jack>>', NULL, 1),
                ('" + Guid.NewGuid() + "', '" + Lobby + @"', 'Charge_Information', 'Cost_Center', '<<Cost_Center>>', '0000', 0),
                ('" + Guid.NewGuid() + "', '" + Warehouse + @"', 'Location', 'Building', '<<Building_Name>>', NULL, 0)");
        }

        public void Dispose() => Db.Dispose();
    }

    public class TdmToVoipConversionTests : IClassFixture<TdmToVoipDatabase>
    {
        public TdmToVoipConversionTests(TdmToVoipDatabase db)
        {
            // Both settings classes are set, one in each DAO namespace, so every query reaches
            // this database.
            DAOSettings.OverrideConnectionString = db.Db.ConnectionString;
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = db.Db.ConnectionString;
        }

        /// <summary>A TDM set with a room and jack and no cost center.</summary>
        private static AssociationsProject LobbyProject()
        {
            var assocSet = new AssociationSet { AssociationItems = TdmToVoipBase.LoadItemsByAssociationSet(TdmToVoipDatabase.Lobby) };
            var tdm = new TdmInfo();
            tdm.SetFieldValues["Room"] = "101";
            tdm.SetFieldValues["Jack"] = "7";
            // An empty cost center makes the item fall back to its default "0000".
            tdm.SetFieldValues["Cost_Center"] = string.Empty;
            return new AssociationsProject(assocSet, tdm, new VoipInfo());
        }

        [Fact]
        public void TheSetsItemsFillTheVoipFieldsFromTheTdmSetOrTheirDefault()
        {
            // Only the Lobby set's two items load, not the Warehouse item.
            Assert.Equal(2, TdmToVoipBase.LoadItemsByAssociationSet(TdmToVoipDatabase.Lobby).Count);
            var project = LobbyProject();

            // "Room <<Room>>, jack <<Jack>>" with Room 101 and Jack 7 gives "Room 101, jack 7".
            Assert.Equal("Room 101, jack 7", project.GetFieldValue("Location", "Location_Description"));
            Assert.Equal("0000", project.GetFieldValue("Charge_Information", "Cost_Center"));
            // Building belongs only to the Warehouse set, so the Lobby project gives null for it.
            Assert.Null(project.GetFieldValue("Location", "Building"));
        }

        [Fact]
        public void AnExistingValueIsKeptUnlessItsFieldIsMarkedToOverwrite()
        {
            var project = LobbyProject();
            // Location_Description has Overwrite_Existing 1, so "Old lobby" is replaced.
            // Cost_Center has 0, so "4711" is kept, while an empty existing value still takes
            // "0000".
            var phone = new As5300AssociatedList { Fields_To_Overwrite = project.FieldsToOverwriteOnUpdateExisting };

            Assert.Equal("Room 101, jack 7", phone.GetValue("Old lobby", "Location_Description",
                project.GetFieldValue("Location", "Location_Description"), phone.GetOverwriteFieldsByFieldGroupName("Location")));
            Assert.Equal("4711", phone.GetValue("4711", "Cost_Center",
                project.GetFieldValue("Charge_Information", "Cost_Center"), phone.GetOverwriteFieldsByFieldGroupName("Charge_Information")));
            Assert.Equal("0000", phone.GetValue(string.Empty, "Cost_Center",
                project.GetFieldValue("Charge_Information", "Cost_Center"), phone.GetOverwriteFieldsByFieldGroupName("Charge_Information")));
        }
    }
}
