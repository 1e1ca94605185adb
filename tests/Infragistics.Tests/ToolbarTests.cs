/*
 * Tests UltraToolbarsManager through the ToolStrip items it creates for its tools: clicks, shared
 * properties, gallery drop-downs, the toolbar list, text box values and ribbon contextual tabs.
 * Each test docks the manager in a form, registers a tool in manager.Tools first and then places
 * it on a toolbar by key with AddTool. GetToolItem returns the item shown for a key, and Captions
 * reads the ribbon's tab captions from the dock areas. The class runs in the WinForms collection.
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinToolbars;
using Xunit;

namespace Infragistics.Tests
{
    [Collection("WinForms")]
    public class ToolbarTests
    {
        [Fact]
        public void ClickingAToolOnAToolbar_RaisesToolClickWithItsKey()
        {
            using (Form form = new Form())
            {
                UltraToolbarsManager manager = new UltraToolbarsManager();
                // Setup here runs between BeginInit and EndInit; the other tests build the manager
                // without that bracket.
                manager.BeginInit();
                manager.DockWithinContainer = form;
                ButtonTool save = new ButtonTool("Save");
                save.SharedProps.Caption = "Save";
                manager.Tools.Add(save);
                UltraToolbar bar = new UltraToolbar("Main");
                manager.Toolbars.Add(bar);
                bar.Tools.AddTool("Save");
                manager.EndInit();
                string clicked = null;
                manager.ToolClick += (s, e) => clicked = e.Tool.Key;

                // PerformClick on the created item raises ToolClick with the tool's key, and the
                // item's text comes from SharedProps.Caption.
                ToolStripItem item = manager.GetToolItem("Save");
                item.PerformClick();

                Assert.Equal("Save", clicked);
                Assert.Equal("Save", item.Text);
            }
        }

        [Fact]
        public void SharedProps_ChangeEveryInstanceOfTheTool()
        {
            using (Form form = new Form())
            {
                UltraToolbarsManager manager = new UltraToolbarsManager { DockWithinContainer = form };
                manager.Tools.Add(new ButtonTool("Print"));
                UltraToolbar bar = new UltraToolbar("Main");
                manager.Toolbars.Add(bar);
                bar.Tools.AddTool("Print");

                // The change is made on the manager's registered tool, not the toolbar's instance,
                // and still disables the item shown on the toolbar.
                manager.Tools["Print"].SharedProps.Enabled = false;

                Assert.False(manager.GetToolItem("Print").Enabled);
            }
        }

        [Fact]
        public void GalleryWithGroups_ShowsEachGroupsCaptionThenItsItems()
        {
            using (Form form = new Form())
            {
                UltraToolbarsManager manager = new UltraToolbarsManager { DockWithinContainer = form };
                PopupGalleryTool gallery = new PopupGalleryTool("Gallery");
                manager.Tools.Add(gallery);
                gallery.Items.Add(new GalleryToolItem("a", "A"));
                gallery.Items.Add(new GalleryToolItem("b", "B"));
                GalleryToolItemGroup group = gallery.Groups.Add("g");
                group.Text = "Recent";
                // Only "b" belongs to the group, so the drop-down lists the group caption followed
                // by that item's text, and "A", in no group, is not listed.
                group.Items.AddRange(new[] { "b" });
                UltraToolbar bar = new UltraToolbar("Main");
                manager.Toolbars.Add(bar);
                bar.Tools.AddTool("Gallery");

                ToolStripDropDownButton item = (ToolStripDropDownButton)manager.GetToolItem("Gallery");
                // The items are read while the drop-down is open, and it is hidden again before
                // the form is disposed.
                item.ShowDropDown();

                Assert.Equal(new[] { "Recent", "B" }, item.DropDownItems.Cast<ToolStripItem>().Select(i => i.Text).ToArray());
                item.HideDropDown();
            }
        }

        [Fact]
        public void CancelledBeforeToolbarListDropdown_KeepsTheListShut()
        {
            using (Form form = new Form())
            {
                UltraToolbarsManager manager = new UltraToolbarsManager { DockWithinContainer = form };
                manager.Toolbars.Add(new UltraToolbar("Main"));
                // Cancelling BeforeToolbarListDropdown makes ShowToolbarList return false.
                manager.BeforeToolbarListDropdown += (s, e) => e.Cancel = true;

                Assert.False(manager.ShowToolbarList(form, Point.Empty, null));
            }
        }

        [Fact]
        public void TypingInATextBoxTool_SetsItsTextAndRaisesToolValueChanged()
        {
            using (Form form = new Form())
            {
                UltraToolbarsManager manager = new UltraToolbarsManager { DockWithinContainer = form };
                TextBoxTool search = new TextBoxTool("Search");
                manager.Tools.Add(search);
                UltraToolbar bar = new UltraToolbar("Main");
                manager.Toolbars.Add(bar);
                bar.Tools.AddTool("Search");
                string changed = null;
                search.ToolValueChanged += (s, e) => changed = ((TextBoxTool)e.Tool).Text;

                // Setting the text on the ToolStrip item updates the tool's Text and raises
                // ToolValueChanged with that text.
                manager.GetToolItem("Search").Text = "abc";

                Assert.Equal("abc", changed);
                Assert.Equal("abc", search.Text);
            }
        }

        [Fact]
        public void HiddenContextualTabGroup_HidesItsRibbonTab()
        {
            using (Form form = new Form())
            {
                UltraToolbarsManager manager = new UltraToolbarsManager { DockWithinContainer = form };
                manager.Ribbon.Visible = true;
                // The tab belongs to a hidden contextual group, so only "Home" is listed until the
                // group is made visible.
                ContextualTabGroup group = new ContextualTabGroup("ctx", "Context") { Visible = false };
                RibbonTab tab = new RibbonTab("t", "Extra") { ContextualTabGroup = group };
                manager.Ribbon.ContextualTabGroups.Add(group);
                manager.Ribbon.Tabs.Add(new RibbonTab("home", "Home"));
                manager.Ribbon.Tabs.Add(tab);

                Assert.Equal(new[] { "Home" }, Captions(form));
                group.Visible = true;
                Assert.Equal(new[] { "Home", "Extra" }, Captions(form));
            }
        }

        /// <summary>
        /// Collects the text of every tab page in each TabControl held directly by an
        /// UltraToolbarsDockArea on the form, in control order.
        /// </summary>
        private static string[] Captions(Form form)
        {
            return form.Controls.OfType<UltraToolbarsDockArea>().SelectMany(a => a.Controls.OfType<TabControl>()).SelectMany(t => t.TabPages.Cast<TabPage>()).Select(p => p.Text).ToArray();
        }
    }
}
