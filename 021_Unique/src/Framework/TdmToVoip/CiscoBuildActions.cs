using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Unique.DTO.Table.CiscoPhone;
using Unique.Lib.Model.Constant;
using Unique.SwitchAPI.Cisco.DataTransfer;
using Unique.SwitchAPI.Foundation;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;
using Unique.Utilities;
using GroupNames = Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames;

namespace Unique.Framework.TdmToVoip
{
    public static class CiscoBuildActions
    {
        /// <summary>
        /// Expects HashTable["TdmToVoipData"] to hold a TdmToCisco. The Main_ group's fields go onto
        /// the CiscoPhone DTO, the overwrite choices go along, and the result is returned as the
        /// JSON text of a CiscoAssociatedList, which the Cisco detail form reads back.
        /// </summary>
        public static object DoTdmToVoipAssociationsForCisco(ref ModelState p_modelState)
        {
            TdmToCisco project = (TdmToCisco)p_modelState.HashTable["TdmToVoipData"];
            AssociationsProject associatedFieldsData = new AssociationsProject(project.AssocSet
                , project.TdmData, project.VoipData);

            CiscoAssociatedList ciscoItemList = new CiscoAssociatedList();
            Dictionary<string, string> errors = new Dictionary<string, string>();

            DoCiscoMainFields(ciscoItemList.CiscoPhone, associatedFieldsData, project.VoipData.SwitchGuid, errors);
            ciscoItemList.Fields_To_Overwrite = associatedFieldsData.FieldsToOverwriteOnUpdateExisting;

            if (errors.Count > 0)
            {
                ciscoItemList.ERRORS = errors;
            }

            return JsonConvert.SerializeObject(ciscoItemList);
        }

        /// <summary>
        /// Puts the conversion's new VoIP number on the phone's first line: the summary items
        /// (HashTable["SwitchSummaryItems"], the phone's buttons) get it as the first "Line" button's
        /// value and, when that line's detail is loaded, as its directory number. The phone's own
        /// fields come from the CiscoPhone row of the associations, which the detail form applies.
        /// Without a new number (an auto-fill) the items stay as they are. Returns the items.
        /// </summary>
        internal static object DoInsertAssociatedDataIntoSet(ref ModelState ms)
        {
            var items = (List<SwitchSummaryItem>)ms.HashTable["SwitchSummaryItems"];
            string newNumber = ms.HashTable.ContainsKey("NewVoipNumber") ? Convert.ToString(ms.HashTable["NewVoipNumber"]) : string.Empty;
            if (items == null || string.IsNullOrEmpty(newNumber)) return items;

            SwitchSummaryItem firstLine = items.FirstOrDefault(i => i.ButtonType == "Line");
            if (firstLine == null) return items;
            firstLine.ButtonValue = newNumber;
            var line = firstLine.Detail as MasterDirectoryNumber;
            if (line != null) line.DirectoryNumber.Value = newNumber;
            return items;
        }

        /// <summary>
        /// Each mapped CiscoPhone field is set by reflection on the property named like the field
        /// without underscores. A field that fails to convert is recorded in errors under its field
        /// name, and the remaining fields still load. The GUID is always new and the switch is the
        /// conversion's VoIP switch.
        /// </summary>
        private static void DoCiscoMainFields(DTOBasic ciscoDto
            , AssociationsProject ap
            , Guid switchGuid
            , Dictionary<string, string> errors)
        {
            foreach (string fieldname in CiscoPhone.Fields)
            {
                if (fieldname.ToUpper() == "GUID")
                    continue;

                string valueFromAp = ap.GetFieldValue(GroupNames.Main_.ToString(), fieldname);
                if (string.IsNullOrEmpty(valueFromAp))
                    continue;

                PropertyInfo fieldInfo = ciscoDto.GetType().GetProperty(fieldname.Replace("_", ""));
                try
                {
                    SetMainField(ciscoDto, fieldInfo, valueFromAp);
                }
                catch (Exception ex)
                {
                    if (!errors.ContainsKey(fieldname))
                    {
                        errors.Add(fieldname, ex.Message);
                    }
                }
            }

            ciscoDto.GUID = Guid.NewGuid();
            ciscoDto.SwitchGUID = switchGuid;
        }

        /// <summary>
        /// Parses the text into the property's type (Guid, byte, int, bool, short, DateTime and
        /// their nullable forms); other types receive the text. Parse failures throw to the caller.
        /// </summary>
        private static void SetMainField(DTOBasic ciscoDto, PropertyInfo dtoField, string val)
        {
            Type type = Nullable.GetUnderlyingType(dtoField.PropertyType) ?? dtoField.PropertyType;
            object value;
            if (type == typeof(Guid))
                value = GuidHelper.ObjectToGuid(val);
            else if (type == typeof(byte))
                value = byte.Parse(val);
            else if (type == typeof(int))
                value = int.Parse(val);
            else if (type == typeof(bool))
                value = bool.Parse(val);
            else if (type == typeof(short))
                value = short.Parse(val);
            else if (type == typeof(DateTime))
                value = DateTime.Parse(val);
            else
                value = val;
            dtoField.SetValue(ciscoDto, value);
        }
    }
}
