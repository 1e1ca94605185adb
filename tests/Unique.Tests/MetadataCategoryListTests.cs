/*
 * Checks the metadata category list that the export uses, the assembly-qualified item type stored
 * for each category, and the Category value carried by the item classes.
 */
using System;
using System.Linq;
using Unique.Meta.Def;
using Xunit;

namespace Unique.Tests
{
    /// <summary>The export's category list (EnumList) and the item type of a stored category (MetadataCategory).</summary>
    public class MetadataCategoryListTests
    {
        [Fact]
        public void TheExportListsEachActiveCategoryOnce()
        {
            var categories = EnumList.ActiveCategories();

            // Comparing the count with the distinct count shows that no category appears twice.
            Assert.Equal(categories.Count, categories.Distinct().Count());
            Assert.Contains(SystemMetadataCategory.DbSchema, categories);
            Assert.Contains(SystemMetadataCategory.ProfileLimitAssoc, categories);
            Assert.Contains(SystemMetadataCategory.DataRule, categories);
            Assert.DoesNotContain(SystemMetadataCategory.Undefined, categories);
        }

        [Fact]
        public void EachStoredCategoryNamesTheTypeOfItsItems()
        {
            // Each value is "namespace.type, assembly", the form a type name takes when it is
            // loaded by name.
            Assert.Equal("Unique.Meta.DBSchema.RootDefinition, Unique.CUtil", MetadataCategory.GetMetadataCategoryType((byte)SystemMetadataCategory.DbSchema));
            Assert.Equal("Unique.Meta.Security.LimitByMetadata, Unique.CUtil", MetadataCategory.GetMetadataCategoryType((byte)SystemMetadataCategory.ProfileLimitAssoc));
            Assert.Equal("Unique.Meta.BaseRule.RuleDefinition, Unique.CUtil", MetadataCategory.GetMetadataCategoryType((byte)SystemMetadataCategory.DataRule));
            Assert.Equal("Unique.Meta.Record.CustomUILayout, Unique.CUtil", MetadataCategory.GetMetadataCategoryType((byte)SystemMetadataCategory.CustomUILayout));
            Assert.Equal("", MetadataCategory.GetMetadataCategoryType((byte)SystemMetadataCategory.Undefined));
            // An undefined or unknown category value gives an empty string and does not throw.
            Assert.Equal(string.Empty, MetadataCategory.GetMetadataCategoryType(200));
        }

        [Fact]
        public void TheItemClassesOfTheGeneratedCategoriesCarryThem()
        {
            // A new item reports its category without any setup, so the value is fixed by the
            // class itself.
            Assert.Equal((byte)SystemMetadataCategory.ProfileLimitAssoc, new Unique.Meta.Security.LimitByMetadata().Category);
            Assert.Equal((byte)SystemMetadataCategory.DataRule, new Unique.Meta.BaseRule.RuleDefinition().Category);
        }
    }
}
