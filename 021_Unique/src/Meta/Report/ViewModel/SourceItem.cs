using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Bindable;
using Unique.Framework.SystemSetting.Data;
using Unique.Meta.DBSchema;
using Unique.Meta.Primitive;

namespace Unique.Meta.Report.ViewModel
{
    /// <summary>
    /// A table or view offered as a source while a report is designed, over its schema. The sources
    /// form a tree: the children of a source are the tables related to it (its schema's foreign
    /// keys and custom relationships, either way round), each joined by that relationship.
    /// Including a source makes its fields available to the report.
    /// </summary>
    public class SourceItem : SimpleBasePropertyManager
    {
        public SourceItem(RootDefinition schemaDef)
        {
            SchemaDef = schemaDef;
        }

        public SourceItem(RootDefinition schemaDef, SourceItem parent)
        {
            SchemaDef = schemaDef;
            Parent = parent;
        }

        public RootDefinition SchemaDef { get; private set; }

        public string SchemaKey
        {
            get { return SchemaDef?.Key; }
        }

        /// <summary>The source this one is joined to; null for the root of the tree.</summary>
        public SourceItem Parent { get; private set; }

        /// <summary>The relationship that joins this source to its parent; null for the root.</summary>
        public ForeignKeyDefinition RelationshipToParent { get; set; }

        /// <summary>Added by hand (or by a report import) rather than found in the schema's relationships.</summary>
        public bool IsCustom { get; set; }

        /// <summary>The related sources; null until LoadChildren.</summary>
        public SearchCollection<SourceItem> Children { get; private set; }

        /// <summary>
        /// Raised by the root of the tree whenever a source anywhere in it is included or left out.
        /// </summary>
        public event EventHandler IncludedSourcesChanged;

        bool m_IsIncluded;
        public bool IsIncluded
        {
            get { return m_IsIncluded; }
            set
            {
                if (SetPropertyField(ref m_IsIncluded, value, "IsIncluded"))
                {
                    if (value) LoadChildren();
                    GetRoot().OnIncludedSourcesChanged();
                }
            }
        }

        bool m_IsExpanded;
        public bool IsExpanded
        {
            get { return m_IsExpanded; }
            set { SetPropertyField(ref m_IsExpanded, value, "IsExpanded"); }
        }

        SourceItem GetRoot()
        {
            var item = this;
            while (item.Parent != null) item = item.Parent;
            return item;
        }

        void OnIncludedSourcesChanged()
        {
            IncludedSourcesChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// Fills Children once: a source for every table related to this one (the foreign keys and
        /// custom relationships of its schema, and those of other loaded schemas that point at it),
        /// except the way back to the parent. Related tables whose schema is not loaded are left
        /// out.
        /// </summary>
        public void LoadChildren()
        {
            if (Children != null) return;
            var result = new List<SourceItem>();
            if (SchemaDef != null)
            {
                string parentIdentity = RelationshipToParent?.GetIdentityKey();
                var seen = new HashSet<string>();
                foreach (var fk in GetRelationships())
                {
                    string identity = fk.GetIdentityKey();
                    if (!seen.Add(identity)) continue;
                    if (parentIdentity != null && identity == parentIdentity) continue;

                    string relatedKey = string.Equals(fk.ChildTableKey, SchemaDef.Key, StringComparison.OrdinalIgnoreCase)
                        ? fk.ParentTableKey : fk.ChildTableKey;
                    if (string.IsNullOrEmpty(relatedKey)) continue;

                    RootDefinition related;
                    try
                    {
                        related = ApplicationData.GetSchemaItem(relatedKey);
                    }
                    catch (ApplicationException)
                    {
                        continue;
                    }
                    result.Add(new SourceItem(related, this) { RelationshipToParent = fk });
                }
            }
            Children = new SearchCollection<SourceItem>(result.OrderBy(x => x.ToString()));
            OnPropertyChanged("Children");
        }

        /// <summary>
        /// The relationships of this table: its own (table foreign keys, then custom ones) and
        /// those of the other loaded schemas whose parent is this table.
        /// </summary>
        IEnumerable<ForeignKeyDefinition> GetRelationships()
        {
            foreach (var fk in OwnRelationships(SchemaDef))
            {
                if (string.Equals(fk.ChildTableKey, SchemaDef.Key, StringComparison.OrdinalIgnoreCase) ||
                    string.Equals(fk.ParentTableKey, SchemaDef.Key, StringComparison.OrdinalIgnoreCase))
                {
                    yield return fk;
                }
            }

            var all = ApplicationData.MetaSchemaData;
            if (all == null) yield break;
            foreach (var other in all.Values)
            {
                if (other == null || ReferenceEquals(other, SchemaDef)) continue;
                foreach (var fk in OwnRelationships(other))
                {
                    if (string.Equals(fk.ParentTableKey, SchemaDef.Key, StringComparison.OrdinalIgnoreCase) &&
                        string.Equals(fk.ChildTableKey, other.Key, StringComparison.OrdinalIgnoreCase))
                    {
                        yield return fk;
                    }
                }
            }
        }

        static IEnumerable<ForeignKeyDefinition> OwnRelationships(RootDefinition schema)
        {
            var tableKeys = schema.Table?.ForeignKeyList ?? new List<ForeignKeyDefinition>();
            var customKeys = schema.CustomRelationshipList ?? new List<ForeignKeyDefinition>();
            return tableKeys.Concat(customKeys).Where(fk => fk != null);
        }

        /// <summary>
        /// True when the stored source is this one: the same table reached through the same
        /// relationships from the root.
        /// </summary>
        public bool IsMatch(SingleSource source)
        {
            if (source == null) return false;
            if (!string.Equals(SchemaKey, source.SchemaKey, StringComparison.OrdinalIgnoreCase)) return false;
            if (!string.Equals(RelationshipToParent?.GetIdentityKey(), source.RelationshipToParent?.GetIdentityKey())) return false;
            if (Parent == null || source.ParentSource == null) return Parent == null && source.ParentSource == null;
            return Parent.IsMatch(source.ParentSource);
        }

        /// <summary>The source as a report stores it, with the path of parents.</summary>
        public SingleSource Export()
        {
            return new SingleSource
            {
                SchemaKey = SchemaKey,
                RelationshipToParent = RelationshipToParent,
                ParentSource = Parent?.Export()
            };
        }

        /// <summary>
        /// The schema caption, with the referencing field(s) of the relationship for a related
        /// table ("Person (Manager_GUID)"), which tells two joins to the same table apart.
        /// </summary>
        public override string ToString()
        {
            string name = string.IsNullOrEmpty(SchemaDef?.Caption) ? SchemaKey : SchemaDef.Caption;
            if (RelationshipToParent == null) return name ?? string.Empty;
            return name + " (" + string.Join(", ", RelationshipToParent.ChildFieldList ?? new List<string>()) + ")";
        }
    }
}
