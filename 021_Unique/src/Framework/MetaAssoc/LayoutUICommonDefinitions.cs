using System;
using System.Collections.Generic;
using Unique.Meta.Def;
using Unique.Meta.Record;

namespace Unique.Framework.MetaAssoc
{
    /// <summary>
    /// The common custom UI templates that record layouts build their panes from, as the metadata
    /// tool writes them: one per kind of pane (PaneType: a table pane and a form pane), keyed by
    /// the kind's name.
    /// </summary>
    public class LayoutUICommonDefinitions
    {
        public LayoutUICommonDefinitions()
        {
            DefinitionList = new List<CustomUILayout>();
            foreach (PaneType paneType in Enum.GetValues(typeof(PaneType)))
            {
                DefinitionList.Add(new CustomUILayout
                {
                    Key = paneType.ToString(),
                    Caption = paneType + " Pane"
                });
            }
        }

        public List<CustomUILayout> DefinitionList { get; private set; }
    }
}
