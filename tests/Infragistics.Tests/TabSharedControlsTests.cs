/*
 * Checks that a shared controls page, added to an UltraTabControl together with two tab pages
 * between BeginInit and EndInit, moves its child controls onto whichever tab page is selected. The
 * test switches tabs back and forth and checks the shared text box's parent after each switch.
 */
using System.Windows.Forms;
using Infragistics.Win.UltraWinTabControl;
using Xunit;

namespace Infragistics.Tests
{
    [Collection("WinForms")]
    public class TabSharedControlsTests
    {
        // As a designer builds it: pages and the shared controls page added to the control, then EndInit.
        [Fact]
        public void SharedControlsPage_AddedAsTheDesignerDoes_ShowsItsControlsOnTheSelectedTab()
        {
            using (Form form = new Form())
            {
                UltraTabControl tabs = new UltraTabControl();
                UltraTabSharedControlsPage shared = new UltraTabSharedControlsPage();
                UltraTabPageControl page1 = new UltraTabPageControl(), page2 = new UltraTabPageControl();
                TextBox sharedBox = new TextBox();
                shared.Controls.Add(sharedBox);
                tabs.BeginInit();
                tabs.Controls.Add(shared);
                tabs.Controls.Add(page1);
                tabs.Controls.Add(page2);
                UltraTab tab1 = new UltraTab("a", "A") { TabPage = page1 }, tab2 = new UltraTab("b", "B") { TabPage = page2 };
                tabs.Tabs.AddRange(new[] { tab1, tab2 });
                tabs.SharedControlsPage = shared;
                tabs.EndInit();
                form.Controls.Add(tabs);
                form.Show();

                // After EndInit the first tab is selected, so the shared box starts on page1 and
                // then follows each SelectedTab change.
                Assert.Same(page1, sharedBox.Parent);
                tabs.SelectedTab = tab2;
                Assert.Same(page2, sharedBox.Parent);
                tabs.SelectedTab = tab1;
                Assert.Same(page1, sharedBox.Parent);
            }
        }
    }
}
