/*
 * Checks the Equipment and Services menus; comparing each view-name list with its Distinct form,
 * which keeps first-seen order, fails on any repeated name.
 */
using System.Linq;
using Unique.CAIRS.Menus;
using Xunit;

namespace Unique.CAIRS.Tests
{
    public class EquipmentMenuTests
    {
        [Fact]
        public void EquipmentAndServicesMenusListEachViewOnce()
        {
            foreach (MenuBase menu in new MenuBase[] { new Equipment(), new Services() })
            {
                var names = menu.ViewList.Select(v => v.ViewName).ToList();

                Assert.Equal(names.Distinct(), names);
                Assert.Contains("Equipment or Service Type", names);
            }
        }
    }
}
