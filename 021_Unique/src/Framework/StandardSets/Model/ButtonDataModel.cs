using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Unique.Utilities;
using ButtonTable = Unique.DTO.Table.StandardButton;
using SetDeviceTable = Unique.DTO.Table.StandardSetDevice;
using SetTypeButtonTable = Unique.DTO.Table.SetTypeButton;
using VirtualButtonTable = Unique.DTO.Table.SetTypeVirtualButton;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// One button of a standard set: its StandardButton row (DTO; null until the set gets a row for
    /// it), the set type button (and virtual button) it sits on, its features and the directory
    /// number assigned to it. Lists of buttons travel as JSON: a set's buttons under
    /// "StandardButtonList" (the set's load), a set type's buttons inside SetTypeDataModel, and a
    /// single button under "StandardButtonData" (directory and subscriber loads).
    /// </summary>
    [Serializable]
    public class ButtonDataModel
    {
        public const string ListJsonKey = "StandardButtonList";
        public const string JsonKey = "StandardButtonData";

        public ButtonTable.DTOBasic DTO { get; set; }
        public SetTypeButtonTable.DTOBasic SetTypeButtonDTO { get; set; }
        public VirtualButtonTable.DTOBasic VirtualButtonDTO { get; set; }
        public FeatureSetDataModel FeatureSet { get; set; }
        public DirectoryDataModel Directory { get; set; }

        public bool IsNew { get; set; }

        /// <summary>
        /// True when the set no longer has the button (its set type changed); saving deletes its row.
        /// </summary>
        public bool IsDeleted { get; set; }

        private bool m_hasChanges;
        public bool HasChanges
        {
            get { return m_hasChanges || (FeatureSet != null && FeatureSet.HasChanges); }
            set { m_hasChanges = value; }
        }

        /// <summary>
        /// The button's number: the stored one, else the virtual button's, else the physical button's.
        /// </summary>
        [JsonIgnore]
        public short ButtonNumber
        {
            get
            {
                if (DTO?.ButtonNumber != null) return DTO.ButtonNumber.Value;
                if (VirtualButtonDTO != null) return VirtualButtonDTO.VirtualButtonNumber;
                if (SetTypeButtonDTO != null) return SetTypeButtonDTO.PhysicalButtonNumber;
                return 0;
            }
        }

        /// <summary>
        /// The button type: the stored one, else the virtual button's, else the physical button's.
        /// </summary>
        [JsonIgnore]
        public byte ButtonType
        {
            get
            {
                if (DTO != null) return DTO.ButtonType;
                if (VirtualButtonDTO != null) return VirtualButtonDTO.ButtonType;
                if (SetTypeButtonDTO != null) return SetTypeButtonDTO.ButtonType;
                return 0;
            }
        }

        /// <summary>
        /// A set type button the set has no row for gets a new StandardButton row of the set (with
        /// the set type button's number and type) and an empty feature set for it.
        /// </summary>
        public void CreateMissingStandardButton(SetDeviceTable.DTOBasic setDTO)
        {
            if (setDTO == null) return;
            if (DTO == null)
            {
                short number = ButtonNumber;
                byte type = ButtonType;
                DTO = new ButtonTable.DTOBasic();
                DTO.GUID = Guid.NewGuid();
                DTO.StandardSetDeviceGUID = setDTO.GUID;
                DTO.ButtonNumber = number;
                DTO.ButtonType = type;
                DTO.ExpansionGroupNumber = VirtualButtonDTO?.GroupNumber;
                IsNew = true;
            }
            if (FeatureSet == null)
            {
                FeatureSet = new FeatureSetDataModel();
                FeatureSet.StandardSetDeviceGUID = setDTO.GUID;
                FeatureSet.StandardButtonGUID = DTO.GUID;
                FeatureSet.SetAsActive();
            }
        }

        /// <summary>
        /// Empties the button: its directory number is taken off and its features removed (saved
        /// ones kept in the feature set's deleted list). The button itself stays.
        /// </summary>
        public void SetDataAsDeleted()
        {
            Directory = null;
            if (DTO != null) DTO.StandardDirectoryGUID = null;
            if (FeatureSet != null)
            {
                foreach (FeatureDataModel feature in new List<FeatureDataModel>(FeatureSet.Features))
                {
                    FeatureSet.Features.Remove(feature);
                    if (!feature.IsNew)
                    {
                        feature.IsDeleted = true;
                        FeatureSet.DeletedFeatureList.Add(feature);
                    }
                }
            }
            m_hasChanges = true;
        }

        /// <summary>
        /// Gives this button the other button's directory number and copies of its features (new
        /// rows of this button, with the same texts and parameter values).
        /// </summary>
        public void CopyFrom(ButtonDataModel source)
        {
            if (source == null) return;
            Directory = source.Directory;
            if (DTO != null) DTO.StandardDirectoryGUID = source.DTO?.StandardDirectoryGUID ?? source.Directory?.DTO?.GUID;
            if (FeatureSet != null && source.FeatureSet != null)
            {
                FeatureSet.PickList = FeatureSet.PickList ?? source.FeatureSet.PickList;
                foreach (FeatureDataModel sourceFeature in source.FeatureSet.Features)
                {
                    FeatureDataModel copy = FeatureSet.AddNew(sourceFeature.Selection);
                    copy.DTO.SwitchFeatureCodeGUID = sourceFeature.DTO?.SwitchFeatureCodeGUID;
                    copy.DTO.SwitchFeatureText = sourceFeature.DTO?.SwitchFeatureText;
                    foreach (FeatureParameterDataModel sourceValue in sourceFeature.Parameters)
                    {
                        foreach (FeatureParameterDataModel value in copy.Parameters)
                        {
                            if (value.DTO.SwitchFeatureCodeCustomFieldGUID == sourceValue.DTO?.SwitchFeatureCodeCustomFieldGUID)
                                value.Value = sourceValue.Value;
                        }
                    }
                }
            }
            m_hasChanges = true;
        }

        /// <summary>
        /// Whether the other model is the same button (same StandardButton row).
        /// </summary>
        public bool Compare(ButtonDataModel other)
        {
            if (other?.DTO == null || DTO == null) return false;
            return DTO.GUID == other.DTO.GUID;
        }

        public void SerializeJSON(ModelState modelState)
        {
            modelState.HashTable[JsonKey] = JsonConvert.SerializeObject(this);
        }

        public static ButtonDataModel DeserializeJSON(ModelState modelState)
        {
            string json = StringManip.ObjectToString(modelState.HashTable[JsonKey]);
            if (string.IsNullOrEmpty(json)) return null;
            ButtonDataModel model = JsonConvert.DeserializeObject<ButtonDataModel>(json);
            model.FeatureSet?.SetAsActive();
            return model;
        }

        /// <summary>
        /// The buttons of the set held by the model state; null when it holds none.
        /// </summary>
        public static List<ButtonDataModel> FromModelState(ModelState modelState)
        {
            string json = StringManip.ObjectToString(modelState?.HashTable[ListJsonKey]);
            if (string.IsNullOrEmpty(json)) return null;
            List<ButtonDataModel> list = JsonConvert.DeserializeObject<List<ButtonDataModel>>(json);
            foreach (ButtonDataModel button in list)
            {
                button.FeatureSet?.SetAsActive();
            }
            return list;
        }
    }
}
