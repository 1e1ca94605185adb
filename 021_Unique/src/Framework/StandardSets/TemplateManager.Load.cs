/*
 * Builds the template of the set the client sent and returns it as JSON in the model state.
 * LoadFromModelState reads the template row, then its buttons and features, then the optional
 * Cisco and CALTETIX template rows. Each template row goes through RecordFrom, which copies it
 * into a fresh record of the matching table with its key cleared. The Cisco phone sub-groups are
 * queried only when a Cisco phone template row exists. The finished SetTemplateModel is serialized
 * into the model's HashTable, so the answer depends on every query above it having run.
 */
using System;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.StandardDirectory.Model;
using Unique.Meta.Tools;
using Unique.Utilities;
using Table = Unique.DTO.Table;

namespace Unique.Framework.StandardDirectory
{
    /// <summary>
    /// The standard set templates (StandardSetTemplate and its button, feature, Cisco and CALTETIX
    /// tables). This part answers StandardSetDevice.SELECT.LoadTemplate.
    /// </summary>
    public static partial class TemplateManager
    {
        /// <summary>
        /// Column given with templateGUID for the rows that hang directly off the template.
        /// </summary>
        private const string TemplateColumn = "StandardSetTemplateGUID";
        /// <summary>
        /// Column given with the Cisco phone template row's GUID (not the template's) for that
        /// row's sub-group tables.
        /// </summary>
        private const string CiscoPhoneTemplateColumn = "StandardSetTemplateCiscoPhoneGUID";

        /// <summary>
        /// The template of the set the client sent ("StandardSetModel") goes back as JSON under
        /// SetTemplateModel.JsonKey: its row, buttons and features, and the Cisco and CALTETIX
        /// template rows with the record values a set takes from each (the record's columns of the
        /// same name). A template no record has is an error.
        /// </summary>
        public static void LoadFromModelState(ModelState modelState)
        {
            StandardSetModel setModel = StandardSetModel.GetModel(modelState);
            // A missing model or DTO gives Guid.Empty, as does a null template GUID; Guid.Empty
            // skips the query, so templateDTO stays null and the throw below runs.
            Guid templateGUID = (setModel?.DTO?.StandardSetTemplateGUID).GetValueOrDefault();
            Table.StandardSetTemplate.DTOBasic templateDTO = (templateGUID == Guid.Empty) ? null : CommonQuery<Table.StandardSetTemplate.DTOBasic>.TrySingle(templateGUID);
            if (templateDTO == null)
            {
                throw new UniqueException("The set's template no longer exists.");
            }

            // The row, buttons and features are always set; Cisco and CALTETIX are set only when
            // they have rows.
            SetTemplateModel template = new SetTemplateModel();
            template.DTO = templateDTO;
            template.Buttons = CommonQuery<Table.StandardSetTemplateButton.DTOBasic>.List(templateGUID, TemplateColumn);
            template.Features = CommonQuery<Table.StandardSetTemplateButtonFeature.DTOBasic>.List(templateGUID, TemplateColumn);

            SetTemplateCiscoModel cisco = new SetTemplateCiscoModel();
            // Each template row is paired with the record values built from it by RecordFrom; with
            // no template row, both stay null.
            cisco.TemplateCiscoPhoneDTO = CommonQuery<Table.StandardSetTemplateCiscoPhone.DTOBasic>.TrySingle(templateGUID, TemplateColumn);
            cisco.CiscoPhoneDTO = RecordFrom<Table.CiscoPhone.DTOBasic>(cisco.TemplateCiscoPhoneDTO);
            if (cisco.TemplateCiscoPhoneDTO != null)
            {
                // The sub-groups hang off the Cisco phone template row, so they are queried with
                // its GUID under CiscoPhoneTemplateColumn.
                Guid phoneGUID = cisco.TemplateCiscoPhoneDTO.GUID;
                cisco.TemplateCiscoCertificationAuthorityProxyDTO = CommonQuery<Table.StandardSetTemplateCiscoPhoneCertificationAuthorityProxy.DTOBasic>.TrySingle(phoneGUID, CiscoPhoneTemplateColumn);
                cisco.CiscoCertificationAuthorityProxyFunctionInformationGroupDTO = RecordFrom<Table.CiscoCertificationAuthorityProxyFunctionInformationGroup.DTOBasic>(cisco.TemplateCiscoCertificationAuthorityProxyDTO);
                cisco.TemplateCiscoProtocolSpecificInformationGroupDTO = CommonQuery<Table.StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup.DTOBasic>.TrySingle(phoneGUID, CiscoPhoneTemplateColumn);
                cisco.CiscoProtocolSpecificInformationGroupDTO = RecordFrom<Table.CiscoProtocolSpecificInformationGroup.DTOBasic>(cisco.TemplateCiscoProtocolSpecificInformationGroupDTO);
                cisco.TemplateCiscoDeviceInformationGroupDTO = CommonQuery<Table.StandardSetTemplateCiscoPhoneDeviceInformationGroup.DTOBasic>.TrySingle(phoneGUID, CiscoPhoneTemplateColumn);
                cisco.CiscoDeviceInformationGroupDTO = RecordFrom<Table.CiscoDeviceInformationGroup.DTOBasic>(cisco.TemplateCiscoDeviceInformationGroupDTO);
                cisco.TemplateCiscoDoNotDisturbGroupDTO = CommonQuery<Table.StandardSetTemplateCiscoPhoneDoNotDisturbGroup.DTOBasic>.TrySingle(phoneGUID, CiscoPhoneTemplateColumn);
                cisco.CiscoDoNotDisturbGroupDTO = RecordFrom<Table.CiscoDoNotDisturbGroup.DTOBasic>(cisco.TemplateCiscoDoNotDisturbGroupDTO);
                cisco.TemplateCiscoMlppAndConfidentialAccessLevelDTO = CommonQuery<Table.StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel.DTOBasic>.TrySingle(phoneGUID, CiscoPhoneTemplateColumn);
                cisco.CiscoMlppAndConfidentialAccessLevelInformationGroupDTO = RecordFrom<Table.CiscoMlppAndConfidentialAccessLevelInformationGroup.DTOBasic>(cisco.TemplateCiscoMlppAndConfidentialAccessLevelDTO);
                cisco.TemplateCiscoProductSpecificConfigurationDTO = CommonQuery<Table.StandardSetTemplateCiscoPhoneProductSpecificConfiguration.DTOBasic>.TrySingle(phoneGUID, CiscoPhoneTemplateColumn);
                cisco.CiscoProductSpecificConfigurationLayoutGroupDTO = RecordFrom<Table.CiscoProductSpecificConfigurationLayoutGroup.DTOBasic>(cisco.TemplateCiscoProductSpecificConfigurationDTO);
            }
            cisco.TemplateCiscoCtiPhoneDTO = CommonQuery<Table.StandardSetTemplateCiscoCtiPhone.DTOBasic>.TrySingle(templateGUID, TemplateColumn);
            // The CTI phone template row supplies the values of a CiscoCtiRoutePoint record.
            cisco.CiscoCtiPhoneDTO = RecordFrom<Table.CiscoCtiRoutePoint.DTOBasic>(cisco.TemplateCiscoCtiPhoneDTO);
            // A template with neither a Cisco phone row nor a CTI phone row gets no Cisco part,
            // and the filled cisco model is discarded.
            if (cisco.TemplateCiscoPhoneDTO != null || cisco.TemplateCiscoCtiPhoneDTO != null) template.Cisco = cisco;

            SetTemplateCALTETIXModel caltetix = new SetTemplateCALTETIXModel();
            caltetix.CaltetixDeviceTemplate = CommonQuery<Table.StandardSetTemplateCALTETIXDevice.DTOBasic>.TrySingle(templateGUID, TemplateColumn);
            caltetix.CaltetixDeviceDTO = RecordFrom<Table.CALTETIXDevice.DTOBasic>(caltetix.CaltetixDeviceTemplate);
            caltetix.CaltetixStationTemplate = CommonQuery<Table.StandardSetTemplateCALTETIXStation.DTOBasic>.TrySingle(templateGUID, TemplateColumn);
            caltetix.CaltetixStationDTO = RecordFrom<Table.CALTETIXStation.DTOBasic>(caltetix.CaltetixStationTemplate);
            // Same rule as for Cisco: the CALTETIX part is attached only when a device or station
            // template row exists.
            if (caltetix.CaltetixDeviceTemplate != null || caltetix.CaltetixStationTemplate != null) template.CALTETIX = caltetix;

            // The whole model, including any parts left unset, goes back under
            // SetTemplateModel.JsonKey, replacing any earlier value there.
            modelState.HashTable[SetTemplateModel.JsonKey] = JsonConvert.SerializeObject(template);
        }

        /// <summary>
        /// The record values a set takes from a template row: the row's columns that the record
        /// has under the same name (not its key). Null with no template row.
        /// </summary>
        private static TRecord RecordFrom<TRecord>(object templateRow) where TRecord : class, IDTOBase, new()
        {
            // Lets callers pass an optional template row without a null check of their own.
            if (templateRow == null) return null;
            TRecord record = new TRecord();
            // Fills only the properties the template row and the record share by name; the
            // record's other properties keep their new-object values.
            Transfer.CopyPropertyValues(templateRow, record);
            GUIDField keyed = record as GUIDField;
            // Clears the GUID that may have come over from the template row, so the record carries
            // the values only and no key pointing at that row.
            if (keyed != null) keyed.GUID = Guid.Empty;
            return record;
        }
    }
}
