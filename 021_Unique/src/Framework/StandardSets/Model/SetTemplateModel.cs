using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Table = Unique.DTO.Table;
using Unique.Utilities;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// The Cisco part of a set template: for each Cisco detail record the template row (its
    /// settings with the names of the chosen items) and the record values a set takes from it.
    /// </summary>
    [Serializable]
    public class SetTemplateCiscoModel
    {
        public Table.StandardSetTemplateCiscoPhone.DTOBasic TemplateCiscoPhoneDTO { get; set; }
        public Table.CiscoPhone.DTOBasic CiscoPhoneDTO { get; set; }

        public Table.StandardSetTemplateCiscoPhoneCertificationAuthorityProxy.DTOBasic TemplateCiscoCertificationAuthorityProxyDTO { get; set; }
        public Table.CiscoCertificationAuthorityProxyFunctionInformationGroup.DTOBasic CiscoCertificationAuthorityProxyFunctionInformationGroupDTO { get; set; }

        public Table.StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup.DTOBasic TemplateCiscoProtocolSpecificInformationGroupDTO { get; set; }
        public Table.CiscoProtocolSpecificInformationGroup.DTOBasic CiscoProtocolSpecificInformationGroupDTO { get; set; }

        public Table.StandardSetTemplateCiscoPhoneDeviceInformationGroup.DTOBasic TemplateCiscoDeviceInformationGroupDTO { get; set; }
        public Table.CiscoDeviceInformationGroup.DTOBasic CiscoDeviceInformationGroupDTO { get; set; }

        public Table.StandardSetTemplateCiscoPhoneDoNotDisturbGroup.DTOBasic TemplateCiscoDoNotDisturbGroupDTO { get; set; }
        public Table.CiscoDoNotDisturbGroup.DTOBasic CiscoDoNotDisturbGroupDTO { get; set; }

        public Table.StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.DTOBasic TemplateCiscoMlppAndConfidentialAccessLevelDTO { get; set; }
        public Table.CiscoMlppAndConfidentialAccessLevelInformationGroup.DTOBasic CiscoMlppAndConfidentialAccessLevelInformationGroupDTO { get; set; }

        public Table.StandardSetTemplateCiscoPhoneProductSpecificConfiguration.DTOBasic TemplateCiscoProductSpecificConfigurationDTO { get; set; }
        public Table.CiscoProductSpecificConfigurationLayoutGroup.DTOBasic CiscoProductSpecificConfigurationLayoutGroupDTO { get; set; }

        public Table.StandardSetTemplateCiscoCtiPhone.DTOBasic TemplateCiscoCtiPhoneDTO { get; set; }
        public Table.CiscoCtiRoutePoint.DTOBasic CiscoCtiPhoneDTO { get; set; }
    }

    /// <summary>
    /// The CALTETIX part of a set template: the device and station template rows and the record
    /// values a set takes from them.
    /// </summary>
    [Serializable]
    public class SetTemplateCALTETIXModel
    {
        public Table.StandardSetTemplateCALTETIXDevice.DTOBasic CaltetixDeviceTemplate { get; set; }
        public Table.CALTETIXDevice.DTOBasic CaltetixDeviceDTO { get; set; }

        public Table.StandardSetTemplateCALTETIXStation.DTOBasic CaltetixStationTemplate { get; set; }
        public Table.CALTETIXStation.DTOBasic CaltetixStationDTO { get; set; }
    }

    /// <summary>
    /// A standard set template: its row, its buttons with their features, the device features and
    /// the switch specific detail a set takes from it. The template actions (StandardSetTemplate
    /// INSERT/UPDATE/DELETE, StandardSetDevice.SELECT.LoadTemplate) answer with it as JSON under
    /// "SetTemplate".
    /// </summary>
    [Serializable]
    public class SetTemplateModel
    {
        public const string JsonKey = "SetTemplate";

        public Table.StandardSetTemplate.DTOBasic DTO { get; set; }
        public List<Table.StandardSetTemplateButton.DTOBasic> Buttons { get; set; } = new List<Table.StandardSetTemplateButton.DTOBasic>();

        /// <summary>
        /// Every feature of the template; those without a template button are the device features.
        /// </summary>
        public List<Table.StandardSetTemplateButtonFeature.DTOBasic> Features { get; set; } = new List<Table.StandardSetTemplateButtonFeature.DTOBasic>();

        public SetTemplateCiscoModel Cisco { get; set; }
        public SetTemplateCALTETIXModel CALTETIX { get; set; }

        [JsonIgnore]
        public List<Table.StandardSetTemplateButtonFeature.DTOBasic> DeviceFeatures
        {
            get { return Features.Where(o => (o.StandardSetTemplateButtonGUID ?? Guid.Empty) == Guid.Empty).ToList(); }
        }

        /// <summary>
        /// The template button with the given number and type; null when the template has none.
        /// </summary>
        public Table.StandardSetTemplateButton.DTOBasic FindButton(short buttonNumber, byte buttonType)
        {
            return Buttons.FirstOrDefault(o => o.ButtonNumber == buttonNumber && o.ButtonType == buttonType);
        }

        /// <summary>
        /// The features of one template button.
        /// </summary>
        public List<Table.StandardSetTemplateButtonFeature.DTOBasic> GetButtonFeatures(Guid templateButtonGUID)
        {
            return Features.Where(o => o.StandardSetTemplateButtonGUID == templateButtonGUID).ToList();
        }

        /// <summary>
        /// The template held by the model state; null when it holds none.
        /// </summary>
        public static SetTemplateModel FromModelState(ModelState modelState)
        {
            string json = StringManip.ObjectToString(modelState?.HashTable[JsonKey]);
            if (string.IsNullOrEmpty(json)) return null;
            return JsonConvert.DeserializeObject<SetTemplateModel>(json);
        }
    }
}
