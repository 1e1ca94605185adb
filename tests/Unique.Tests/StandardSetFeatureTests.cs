/*
 * Exercises FeatureSetDataModel, the editable list of features on a standard-set device. It covers
 * loading a saved set, matching each feature to a pick-list code, adding features, deleting by
 * section and applying a template. LoadedSet returns a set that has passed through JSON and
 * SetAsActive. LoadSelection must run before any edit so that each feature's Selection points at
 * its pick-list entry. HasChanges and DeletedFeatureList are what the tests read to see what a
 * save would write.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Unique.Framework.StandardDirectory.Model;
using Xunit;
using CodeTable = Unique.DTO.Table.SwitchFeatureCode;
using FeatureTable = Unique.DTO.Table.StandardFeature;
using TemplateFeatureTable = Unique.DTO.Table.StandardSetTemplateButtonFeature;

namespace Unique.Tests
{
    public class StandardSetFeatureTests
    {
        /// <summary>
        /// Each call creates a code with a fresh GUID. The section is optional and stays null when
        /// omitted.
        /// </summary>
        private static FeatureDefinitionDataModel Code(string name, Guid? section = null)
        {
            return new FeatureDefinitionDataModel
            {
                SwitchFeatureCodeDTO = new CodeTable.DTOBasic { GUID = Guid.NewGuid(), ManufacturerFeatureName = name, SwitchFeatureSectionGUID = section }
            };
        }

        /// <summary>
        /// The device features as the server sends them (JSON): one saved feature of a section.
        /// </summary>
        private static FeatureSetDataModel LoadedSet(Guid setGuid, FeatureDefinitionDataModel savedCode)
        {
            var loaded = new FeatureSetDataModel { StandardSetDeviceGUID = setGuid };
            loaded.Features.Add(new FeatureDataModel
            {
                DTO = new FeatureTable.DTOBasic { GUID = Guid.NewGuid(), StandardSetDeviceGUID = setGuid, SwitchFeatureCodeGUID = savedCode.SwitchFeatureCodeDTO.GUID, SwitchFeatureText = "Hold", FeaturePosition = 1 }
            });
            // A JSON round trip gives the model as the client receives it. Once SetAsActive runs,
            // the tests expect HasChanges to read false after LoadSelection.
            var sent = JsonConvert.DeserializeObject<FeatureSetDataModel>(JsonConvert.SerializeObject(loaded));
            sent.SetAsActive();
            return sent;
        }

        [Fact]
        public void DeletingASectionKeepsSavedFeaturesForTheSaveAndMarksTheSetChanged()
        {
            Guid setGuid = Guid.NewGuid();
            Guid section = Guid.NewGuid();
            var hold = Code("Hold", section);
            var park = Code("Park", section);
            var pickList = new FeaturePickListModel { Features = new List<FeatureDefinitionDataModel> { hold, park } };

            FeatureSetDataModel features = LoadedSet(setGuid, hold);
            features.LoadSelection(pickList);
            Assert.False(features.HasChanges);
            // Selection is matched through SwitchFeatureCodeGUID to the very pick-list instance,
            // not a copy.
            Assert.Same(hold, features.Features[0].Selection);

            // With one feature at position 1, the added one gets position 2 and the set's device
            // GUID.
            FeatureDataModel added = features.AddNew(park);
            Assert.True(features.HasChanges);
            Assert.Equal(2, added.DTO.FeaturePosition);
            Assert.Equal(setGuid, added.DTO.StandardSetDeviceGUID);

            // Hold and Park share the section, so both features go. Only the saved Hold is kept
            // for deletion, flagged IsDeleted.
            features.DeleteSection(section);
            Assert.Empty(features.Features);
            // Only the saved feature is kept to be deleted; the new one simply goes.
            FeatureDataModel deleted = Assert.Single(features.DeletedFeatureList);
            Assert.True(deleted.IsDeleted);
            Assert.Equal(hold.SwitchFeatureCodeDTO.GUID, deleted.DTO.SwitchFeatureCodeGUID);
            Assert.True(features.HasChanges);
        }

        [Fact]
        public void ATemplateAddsOnlyTheFeaturesTheSetLacks()
        {
            Guid setGuid = Guid.NewGuid();
            // These codes have no section; only template application is under test.
            var hold = Code("Hold");
            var park = Code("Park");
            var pickList = new FeaturePickListModel { Features = new List<FeatureDefinitionDataModel> { hold, park } };
            FeatureSetDataModel features = LoadedSet(setGuid, hold);
            features.LoadSelection(pickList);

            var template = new List<TemplateFeatureTable.DTOBasic>
            {
                new TemplateFeatureTable.DTOBasic { SwitchFeatureCodeGUID = hold.SwitchFeatureCodeDTO.GUID, SwitchFeatureText = "Template Hold", FeaturePosition = 1 },
                new TemplateFeatureTable.DTOBasic { SwitchFeatureCodeGUID = park.SwitchFeatureCodeDTO.GUID, SwitchFeatureText = "Template Park", FeaturePosition = 2 },
            };
            // Hold is already in the set, so its saved text "Hold" is kept. Park is missing, so it
            // is added with the template text, marked new and matched to the Park pick-list entry.
            features.ApplyTemplateFeatures(template);

            Assert.Equal(2, features.Features.Count);
            Assert.Equal("Hold", features.Features[0].DTO.SwitchFeatureText);
            Assert.Equal("Template Park", features.Features[1].DTO.SwitchFeatureText);
            Assert.Same(park, features.Features[1].Selection);
            Assert.True(features.Features[1].IsNew);
            Assert.True(features.HasChanges);
        }
    }
}
