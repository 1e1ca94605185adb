/*
 * Loads the buttons of one standard set device, ordered by Button_Number, and attaches to each
 * button the StandardFeature rows that reference it. Buttons come from one query, and features
 * come from one further query per button, each on a new CairsSqlServerDB.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Framework.Security.Model;
using Unique.Framework.Security;
using Unique.Meta.Def;
using Unique.Lib.Connections;
using Unique.Meta.Ops;
using Unique.Meta.SystemLibrary;

namespace Unique.Meta.Custom
{
    public class SetButtonLibrary
    {
        public static List<Button> FetchButtons(string setDeviceGuid)
        {
            CairsSqlServerDB db = new CairsSqlServerDB();

            Sql sql = Sql.Builder.Append("");
            sql.Append("select sb.GUID, sb.Is_Primary, sb.Button_Number, sb.Button_Type, sd.Standard_Directory_Number");
            sql.Append("from StandardButton sb");
            // The left join keeps buttons that have no directory; their Standard_Directory_Number
            // is then null.
            sql.Append("left join StandardDirectory sd on sb.StandardDirectoryGUID = sd.GUID");
            sql.Append("where sb.StandardSetDeviceGUID = @0", setDeviceGuid);
            sql.Append("order by sb.Button_Number");

            // The selected column names match Button's property names, which lets Fetch fill them.
            // StandardFeatures stays unset until the loop below fills it.
            List<Button> buttons = db.Fetch<Button>(sql);

            foreach(Button button in buttons)
            {
                button.StandardFeatures = FetchStandardFeatures(button.GUID.ToString());
            }

            return buttons;
        }

        public static List<StandardFeature> FetchStandardFeatures(string standardButtonGUID)
        {
            CairsSqlServerDB db = new CairsSqlServerDB();

            Sql sql = Sql.Builder.Append("");
            sql.Append("select *");
            sql.Append("from StandardFeature");
            sql.Append("where StandardButtonGUID = @0", standardButtonGUID);

            return db.Fetch<StandardFeature>(sql);
        }
    }

    /// <summary>
    /// Row shape for FetchButtons, plus the feature list that is filled after the query.
    /// </summary>
    public class Button
    {
        public Guid GUID { get; set; }
        public bool Is_Primary { get; set; }
        public int Button_Number { get; set; }
        public int Button_Type { get; set; }
        public string Standard_Directory_Number { get; set; }

        public List<StandardFeature> StandardFeatures { get; set; }
    }
}
