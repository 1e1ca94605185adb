/*
 * Writes a three-level menu (Root, Records, SiteEdit) to a temp metadata JSON file and runs
 * MenuCodeGenerator on it. The test class is the IMenuCodeWriter, so every generated line goes
 * into m_lines, where the tests look for the VB subs and Dim lines. xUnit creates a new instance
 * for each test, so each test starts with an empty list.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Newtonsoft.Json;
using Unique.Meta.Def;
using Unique.Meta.Menu;
using Unique.Meta.Util;
using Xunit;
using MetadataRow = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Tests
{
    /// <summary>The menu code written from a menu metadata file (MenuCodeGenerator).</summary>
    public class MenuCodeGeneratorTests : IMenuCodeWriter
    {
        /// <summary>
        /// Collects the generated lines in order, which lets the tests check them by position.
        /// </summary>
        private readonly List<string> m_lines = new List<string>();

        public void WriteLine(string value) { m_lines.Add(value); }

        /// <summary>
        /// Returns the path of a new temp file. The caller deletes it once generation is done.
        /// </summary>
        private static string MenuFile()
        {
            var storage = MetaJSONStorage.NewInit();
            foreach (var menu in new[]
            {
                new StandardMenuItem { Key = "Root", ChildMenuList = { "Records" } },
                new StandardMenuItem { Key = "Records", ParentKey = "Root", Caption = "Records", ChildMenuList = { "SiteEdit" } },
                new StandardMenuItem { Key = "SiteEdit", DBKey = "Site Edit", ParentKey = "Records", Caption = "Site \"Edit\"", Description = "Edits sites" },
            })
            {
                // Each menu is stored as a Menu-category metadata row keyed by its Key, with the
                // serialized item as its standard JSON.
                storage.PrimaryList.Add(new MetadataRow { MetadataCategory = (byte)SystemMetadataCategory.Menu, MetadataKey = menu.Key, JSONStandard = menu.Serialize() });
            }
            string file = Path.Combine(Path.GetTempPath(), "tmeta_menu_" + Guid.NewGuid().ToString("N") + ".json");
            File.WriteAllText(file, JsonConvert.SerializeObject(storage));
            return file;
        }

        [Fact]
        public void TheSubMenusOfTheOnlyTopMenuAreAddedAndEachParentGetsItsOwnSub()
        {
            string file = MenuFile();
            // An empty root key makes the generator start from the only top menu, and that sub is
            // named Add_Cairs_Menu.
            new MenuCodeGenerator().GenerateMenuCode(this, file, "");
            File.Delete(file);

            int top = m_lines.IndexOf("Private Shared Sub Add_Cairs_Menu(node As Menu)");
            int child = m_lines.IndexOf("Private Shared Sub Add_Cairs_Records_Menu(node As Menu)");
            Assert.True(top >= 0 && child > top, string.Join("\n", m_lines));
            // The Dim line for each child comes two lines after its parent's sub header.
            Assert.Equal("\t\tDim mnuRecords As Menu = New Menu() With {.Key=\"Records\", .Caption=\"Records\", .Description=\"\", .SubMenus = New List(Of Menu)}", m_lines[top + 2]);
            // The top sub calls the Records sub with the variable it declared, so each parent menu
            // has its own sub.
            Assert.Contains("\t\tAdd_Cairs_Records_Menu(mnuRecords)", m_lines.GetRange(top, child - top));
            // When DBKey is set it is used as .Key, and the quotes in the caption are doubled as
            // VB string literals require.
            Assert.Equal("\t\tDim mnuSiteEdit As Menu = New Menu() With {.Key=\"Site Edit\", .Caption=\"Site \"\"Edit\"\"\", .Description=\"Edits sites\", .SubMenus = New List(Of Menu)}", m_lines[child + 2]);
            Assert.Equal("#End Region", m_lines[m_lines.Count - 1]);
        }

        [Fact]
        public void ARootKeyStartsAtThatMenuAndAnUnknownOneIsRefused()
        {
            string file = MenuFile();
            // Starting at "Records" names the top sub Add_Records_Menu and does not declare the
            // root menu itself.
            new MenuCodeGenerator().GenerateMenuCode(this, file, "Records");

            Assert.Contains("Private Shared Sub Add_Records_Menu(node As Menu)", m_lines);
            Assert.DoesNotContain(m_lines, l => l.Contains("mnuRecords"));
            Assert.Contains(m_lines, l => l.StartsWith("\t\tDim mnuSiteEdit As Menu"));
            // An unknown root key throws an ArgumentException, and the temp file is deleted only
            // after that check.
            Assert.Throws<ArgumentException>(() => new MenuCodeGenerator().GenerateMenuCode(this, file, "Nope"));
            File.Delete(file);
        }
    }
}
