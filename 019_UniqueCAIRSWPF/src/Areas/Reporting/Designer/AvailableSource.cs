using System;
using System.Collections.Generic;
using Unique.Bindable;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Meta.Primitive;

namespace Unique.Meta.Report.ViewModel
{
    /// <summary>
    /// A source included in the report being designed, with the fields it offers (searchable by
    /// their captions).
    /// </summary>
    public class AvailableSource : SimpleBasePropertyManager
    {
        public AvailableSource(SourceItem source, BaseSearchViewModel owner)
        {
            Source = source;
            Owner = owner;
            FieldList = new SearchCollection<AvailableField>(null);
        }

        public SourceItem Source { get; private set; }

        /// <summary>The designer the source belongs to; it resolves the captions of the fields.</summary>
        public BaseSearchViewModel Owner { get; private set; }

        public SearchCollection<AvailableField> FieldList { get; private set; }

        bool m_IsExpanded;
        public bool IsExpanded
        {
            get { return m_IsExpanded; }
            set { SetPropertyField(ref m_IsExpanded, value, "IsExpanded"); }
        }

        public string Caption
        {
            get { return Source?.ToString(); }
        }

        /// <summary>The fields of the source by field name (any case).</summary>
        public Dictionary<string, AvailableField> GetFieldLookup()
        {
            var result = new Dictionary<string, AvailableField>(StringComparer.OrdinalIgnoreCase);
            foreach (var fld in FieldList.Original)
            {
                if (fld?.Field?.Name == null) continue;
                if (!result.ContainsKey(fld.Field.Name)) result.Add(fld.Field.Name, fld);
            }
            return result;
        }

        /// <summary>The path of sources from the root down to this one.</summary>
        public override string ToString()
        {
            var path = string.Empty;
            for (var item = Source; item != null; item = item.Parent)
            {
                path = string.IsNullOrEmpty(path) ? item.ToString() : item + " > " + path;
            }
            return path;
        }
    }
}
