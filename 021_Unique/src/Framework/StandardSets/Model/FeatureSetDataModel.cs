using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Linq;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using CustomFieldTable = Unique.DTO.Table.SwitchFeatureCodeCustomField;
using FeatureTable = Unique.DTO.Table.StandardFeature;
using ParameterTable = Unique.DTO.Table.StandardFeatureParameter;
using SwitchType = Unique.DTO.Table.Switch.SwitchType;
using TemplateFeatureTable = Unique.DTO.Table.StandardSetTemplateButtonFeature;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// One value of a feature's custom field (StandardFeatureParameter row).
    /// </summary>
    [Serializable]
    public class FeatureParameterDataModel
    {
        public ParameterTable.DTOBasic DTO { get; set; }

        public bool IsNew { get; set; }
        public bool HasChanges { get; set; }

        /// <summary>
        /// The custom field the value is for; set from the pick list (client side).
        /// </summary>
        [JsonIgnore]
        public CustomFieldTable.DTOBasic CustomField { get; set; }

        [JsonIgnore]
        public string FieldName
        {
            get { return CustomField?.DecisionFieldName ?? string.Empty; }
        }

        [JsonIgnore]
        public bool IsPassword
        {
            get { return CustomField?.DecisionValueType == (byte)CustomFieldTable.DecisionValueType.Password; }
        }

        [JsonIgnore]
        public string Value
        {
            get { return DTO?.FeatureSettingValue; }
            set
            {
                if (DTO == null || DTO.FeatureSettingValue == value) return;
                DTO.FeatureSettingValue = value;
                HasChanges = true;
            }
        }

        /// <summary>
        /// Stores a newly chosen password as the value.
        /// </summary>
        public void UpdatePassword(string newPassword)
        {
            Value = newPassword;
        }
    }

    /// <summary>
    /// One feature given to a standard set or to one of its buttons (StandardFeature row) with its
    /// parameter values.
    /// </summary>
    [Serializable]
    public class FeatureDataModel
    {
        public FeatureTable.DTOBasic DTO { get; set; }
        public List<FeatureParameterDataModel> Parameters { get; set; } = new List<FeatureParameterDataModel>();

        public bool IsNew { get; set; }
        public bool IsDeleted { get; set; }

        private bool m_hasChanges;
        public bool HasChanges
        {
            get { return m_hasChanges || IsNew || IsDeleted || Parameters.Any(o => o.HasChanges); }
            set { m_hasChanges = value; }
        }

        /// <summary>
        /// The pick list entry of the feature's code (client side); choosing another entry changes
        /// the feature's code and gives it that code's parameters.
        /// </summary>
        [JsonIgnore]
        public FeatureDefinitionDataModel Selection
        {
            get { return m_selection; }
            set
            {
                if (m_selection == value) return;
                m_selection = value;
                Guid? codeGuid = value?.SwitchFeatureCodeDTO?.GUID;
                if (DTO != null && codeGuid != null && DTO.SwitchFeatureCodeGUID != codeGuid)
                {
                    DTO.SwitchFeatureCodeGUID = codeGuid;
                    m_hasChanges = true;
                }
                MatchParameters();
            }
        }
        [NonSerialized]
        private FeatureDefinitionDataModel m_selection;

        [JsonIgnore]
        public string FeatureText
        {
            get { return DTO?.SwitchFeatureText; }
            set
            {
                if (DTO == null || DTO.SwitchFeatureText == value) return;
                DTO.SwitchFeatureText = value;
                m_hasChanges = true;
            }
        }

        /// <summary>
        /// Gives each custom field of the selected code its value row: an existing value keeps its
        /// row, a field without one gets a new empty row; values of other codes' fields go.
        /// </summary>
        internal void MatchParameters()
        {
            if (m_selection == null || DTO == null) return;
            List<FeatureParameterDataModel> matched = new List<FeatureParameterDataModel>();
            foreach (CustomFieldTable.DTOBasic field in m_selection.CustomFields)
            {
                FeatureParameterDataModel parameter = Parameters.FirstOrDefault(o => o.DTO.SwitchFeatureCodeCustomFieldGUID == field.GUID);
                if (parameter == null)
                {
                    parameter = new FeatureParameterDataModel();
                    parameter.DTO = new ParameterTable.DTOBasic();
                    parameter.DTO.GUID = Guid.NewGuid();
                    parameter.DTO.StandardFeatureGUID = DTO.GUID;
                    parameter.DTO.SwitchFeatureCodeCustomFieldGUID = field.GUID;
                    parameter.IsNew = true;
                }
                parameter.CustomField = field;
                matched.Add(parameter);
            }
            Parameters = matched;
        }
    }

    /// <summary>
    /// The features of a standard set (StandardButtonGUID empty) or of one of its buttons. The server
    /// loads it (FeatureSetDataModel.Load) and sends it as JSON ("StandardFeature"); the client edits
    /// it and sends it back the same way, with the removed saved features in DeletedFeatureList.
    /// </summary>
    [Serializable]
    public class FeatureSetDataModel
    {
        public Guid StandardSetDeviceGUID { get; set; }
        public Guid? StandardButtonGUID { get; set; }
        public SwitchType SwitchType { get; set; }

        public ObservableCollection<FeatureDataModel> Features { get; set; } = new ObservableCollection<FeatureDataModel>();
        public List<FeatureDataModel> DeletedFeatureList { get; set; } = new List<FeatureDataModel>();

        private bool m_hasChanges;
        /// <summary>
        /// True when a feature was added, removed or edited.
        /// </summary>
        public bool HasChanges
        {
            get { return m_hasChanges || DeletedFeatureList.Count > 0 || Features.Any(o => o.HasChanges); }
            set { m_hasChanges = value; }
        }

        /// <summary>
        /// The pick list the features' selections come from (client side).
        /// </summary>
        [JsonIgnore]
        public FeaturePickListModel PickList
        {
            get { return m_pickList; }
            set { m_pickList = value; }
        }
        [NonSerialized]
        private FeaturePickListModel m_pickList;
        [NonSerialized]
        private ObservableCollection<FeatureDataModel> m_watchedFeatures;

        /// <summary>
        /// Makes a loaded (deserialized) set ready for editing: from now on adding or removing
        /// features counts as a change. Calling it again does nothing more.
        /// </summary>
        public void SetAsActive()
        {
            if (m_watchedFeatures == Features) return;
            if (m_watchedFeatures != null) m_watchedFeatures.CollectionChanged -= Features_CollectionChanged;
            m_watchedFeatures = Features;
            m_watchedFeatures.CollectionChanged += Features_CollectionChanged;
        }

        private void Features_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            m_hasChanges = true;
        }

        /// <summary>
        /// Takes the pick list and gives each feature its entry (and its parameters their fields).
        /// Not a change.
        /// </summary>
        public void LoadSelection(FeaturePickListModel pickList)
        {
            PickList = pickList;
            if (pickList == null) return;
            foreach (FeatureDataModel feature in Features)
            {
                FeatureDefinitionDataModel entry = pickList.Find(feature.DTO?.SwitchFeatureCodeGUID);
                if (entry != null) feature.Selection = entry;
            }
        }

        /// <summary>
        /// Adds a new feature of the given pick list entry after the last one; its text is the
        /// entry's name.
        /// </summary>
        public FeatureDataModel AddNew(FeatureDefinitionDataModel definition)
        {
            return AddNew(definition, definition?.FeatureName, null);
        }

        private FeatureDataModel AddNew(FeatureDefinitionDataModel definition, string featureText, int? position)
        {
            FeatureDataModel feature = new FeatureDataModel();
            feature.IsNew = true;
            feature.DTO = new FeatureTable.DTOBasic();
            feature.DTO.GUID = Guid.NewGuid();
            feature.DTO.StandardSetDeviceGUID = StandardSetDeviceGUID;
            feature.DTO.StandardButtonGUID = StandardButtonGUID;
            feature.DTO.SwitchFeatureCodeGUID = definition?.SwitchFeatureCodeDTO?.GUID;
            feature.DTO.SwitchFeatureText = featureText;
            feature.DTO.FeaturePosition = position ?? NextPosition();
            feature.Selection = definition;
            Features.Add(feature);
            m_hasChanges = true;
            return feature;
        }

        private int NextPosition()
        {
            int last = 0;
            foreach (FeatureDataModel feature in Features)
            {
                int position = feature.DTO?.FeaturePosition ?? 0;
                if (position > last) last = position;
            }
            return last + 1;
        }

        /// <summary>
        /// Adds the template's features whose code the set does not have yet, with the template's
        /// text and position; features already present stay as they are.
        /// </summary>
        public void ApplyTemplateFeatures(List<TemplateFeatureTable.DTOBasic> templateFeatures)
        {
            if (templateFeatures == null) return;
            foreach (TemplateFeatureTable.DTOBasic templateFeature in templateFeatures.OrderBy(o => o.FeaturePosition ?? int.MaxValue))
            {
                bool present = Features.Any(o => o.DTO?.SwitchFeatureCodeGUID == templateFeature.SwitchFeatureCodeGUID);
                if (present) continue;
                FeatureDefinitionDataModel definition = PickList?.Find(templateFeature.SwitchFeatureCodeGUID);
                FeatureDataModel feature = AddNew(definition, templateFeature.SwitchFeatureText, templateFeature.FeaturePosition);
                feature.DTO.SwitchFeatureCodeGUID = templateFeature.SwitchFeatureCodeGUID;
            }
        }

        /// <summary>
        /// Removes every feature whose code belongs to the section; saved ones are kept in
        /// DeletedFeatureList so the delete is saved.
        /// </summary>
        public void DeleteSection(Guid switchFeatureSectionGUID)
        {
            List<FeatureDataModel> sectionFeatures = Features
                .Where(o => o.Selection?.SwitchFeatureCodeDTO?.SwitchFeatureSectionGUID == switchFeatureSectionGUID)
                .ToList();
            foreach (FeatureDataModel feature in sectionFeatures)
            {
                Features.Remove(feature);
                if (!feature.IsNew)
                {
                    feature.IsDeleted = true;
                    DeletedFeatureList.Add(feature);
                }
            }
            if (sectionFeatures.Count > 0) m_hasChanges = true;
        }

        /// <summary>
        /// Server side: the saved features of a set (buttonGUID empty) or of one of its buttons, in
        /// position order, with their parameter values.
        /// </summary>
        public static FeatureSetDataModel Load(Guid buttonGUID, Guid setGUID, SwitchType switchType)
        {
            FeatureSetDataModel featureSet = new FeatureSetDataModel();
            featureSet.StandardSetDeviceGUID = setGUID;
            featureSet.StandardButtonGUID = (buttonGUID == Guid.Empty) ? (Guid?)null : buttonGUID;
            featureSet.SwitchType = switchType;

            List<FeatureTable.DTOBasic> rows = CommonQuery<FeatureTable.DTOBasic>.List(setGUID, FeatureTable.SchemaDef.FdStandardSetDeviceGUID);
            foreach (FeatureTable.DTOBasic row in rows.Where(o => (o.StandardButtonGUID ?? Guid.Empty) == buttonGUID).OrderBy(o => o.FeaturePosition ?? int.MaxValue))
            {
                FeatureDataModel feature = new FeatureDataModel();
                feature.DTO = row;
                foreach (ParameterTable.DTOBasic value in CommonQuery<ParameterTable.DTOBasic>.List(row.GUID, ParameterTable.SchemaDef.FdStandardFeatureGUID))
                {
                    FeatureParameterDataModel parameter = new FeatureParameterDataModel();
                    parameter.DTO = value;
                    feature.Parameters.Add(parameter);
                }
                featureSet.Features.Add(feature);
            }
            return featureSet;
        }
    }
}
