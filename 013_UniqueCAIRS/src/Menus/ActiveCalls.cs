/*
 * Defines the Active Calls menu under CallsMediaImports, on the CallRecord schema, with three
 * call-record views and one custom action, RepriceUnbilledCalls. The class overrides neither
 * search nor security, so every view gets MenuBase's null search group and null limit list.
 */
using System.Collections.Generic;
using Unique.C7.Menu.Action;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "ActiveCalls"
    /// DB Key: "Active Calls"
    /// </summary>
    public class ActiveCalls : MenuBase	//Key ~ ActiveCalls
    {
        public const string SharedMetaKey = "ActiveCalls";
        public const string SharedDbKey = "Active Calls";
        public ActiveCalls()
            : base("Active Calls", "Active Calls")
        {
            PrimaryTableSchemaKey = "CallRecord";
            Description = "View current call information to include call type, count, duration, cost, etc.";
            ControlKey = "Standard";
            ParentKey = "CallsMediaImports";
            
			// A new list is built for each instance, so ActiveCalls objects do not share one
			// CustomActions list.
			CustomActions = new List<CustomActionBase>() { new RepriceUnbilledCalls() };
        }

        public override void AddViewListItems()
        {
            // Each view passes its ViewName as the key to DoSecurityLimits and DoSearchGroup. Here
            // both calls resolve to MenuBase defaults, which return null.
            AddViewListItem("Call Record", "CallRecord.List", "Actions.CallRecord.LIST", "CallRecord", DoSecurityLimits("Call Record"), DoSearchGroup("Call Record"));
            AddViewListItem("Call Record List", "ActiveCalls.List", "ActiveCalls.LIST", "CallRecordList", DoSecurityLimits("Call Record List"), DoSearchGroup("Call Record List"));
            AddViewListItem("Call Record Last Call", "ActiveCalls.List.LastCall", "ActiveCalls.LIST.LastCall", "CallRecordLastCall", DoSecurityLimits("Call Record Last Call"), DoSearchGroup("Call Record Last Call"));
        }
    }
}
