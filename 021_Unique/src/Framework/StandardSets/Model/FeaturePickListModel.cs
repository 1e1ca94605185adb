using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using CodeTable = Unique.DTO.Table.SwitchFeatureCode;
using Search = Unique.Utilities.Search;
using CustomFieldTable = Unique.DTO.Table.SwitchFeatureCodeCustomField;
using SwitchType = Unique.DTO.Table.Switch.SwitchType;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// One feature a standard set or button can be given: a feature code of the set's switch type
    /// with the custom fields (parameters) it takes.
    /// </summary>
    [Serializable]
    public class FeatureDefinitionDataModel
    {
        public CodeTable.DTOBasic SwitchFeatureCodeDTO { get; set; }

        public List<CustomFieldTable.DTOBasic> CustomFields { get; set; } = new List<CustomFieldTable.DTOBasic>();

        /// <summary>
        /// The name shown in the pick list: the manufacturer's name of the feature, else its group
        /// name; empty for the placeholder entry of a list still loading.
        /// </summary>
        [JsonIgnore]
        public string FeatureName
        {
            get
            {
                if (SwitchFeatureCodeDTO == null) return string.Empty;
                if (!string.IsNullOrEmpty(SwitchFeatureCodeDTO.ManufacturerFeatureName)) return SwitchFeatureCodeDTO.ManufacturerFeatureName;
                return SwitchFeatureCodeDTO.GroupFeatureName ?? string.Empty;
            }
        }

        public override string ToString()
        {
            return FeatureName;
        }
    }

    /// <summary>
    /// Every feature code of a switch type, the list the feature drop-downs of a standard set offer.
    /// The server builds it (action StandardSetDevice.LIST.LoadFeatureList, answer "CustomDropDown");
    /// the client shares one per switch.
    /// </summary>
    [Serializable]
    public class FeaturePickListModel
    {
        public List<FeatureDefinitionDataModel> Features { get; set; } = new List<FeatureDefinitionDataModel>();

        /// <summary>
        /// True for the placeholder handed out while the list is being loaded.
        /// </summary>
        public bool IsLoading { get; set; }

        /// <summary>
        /// The entry of a feature code; null when the list does not hold it.
        /// </summary>
        public FeatureDefinitionDataModel Find(Guid? switchFeatureCodeGUID)
        {
            if (switchFeatureCodeGUID == null) return null;
            return Features.FirstOrDefault(o => o.SwitchFeatureCodeDTO != null && o.SwitchFeatureCodeDTO.GUID == switchFeatureCodeGUID.Value);
        }

        /// <summary>
        /// Server side: the feature codes of the switch type with their custom fields, sorted by
        /// name; the custom fields in their preferred order.
        /// </summary>
        public static FeaturePickListModel LoadAll(SwitchType switchType)
        {
            Search.Group search = new Search.Group(Search.SearchOperator.AND);
            search.AddItemToSearch(new Search.Item(CodeTable.SchemaDef.FdSwitchType, "=", (byte)switchType, DbType.Byte));
            List<CodeTable.DTOBasic> codes = CommonQuery<CodeTable.DTOBasic>.List(search);

            FeaturePickListModel pickList = new FeaturePickListModel();
            foreach (CodeTable.DTOBasic code in codes)
            {
                FeatureDefinitionDataModel definition = new FeatureDefinitionDataModel();
                definition.SwitchFeatureCodeDTO = code;
                definition.CustomFields = CommonQuery<CustomFieldTable.DTOBasic>.List(code.GUID, CustomFieldTable.SchemaDef.FdCodeGUID)
                    .OrderBy(o => o.PreferredSortOrder ?? int.MaxValue).ToList();
                pickList.Features.Add(definition);
            }
            pickList.Features = pickList.Features.OrderBy(o => o.FeatureName, StringComparer.CurrentCultureIgnoreCase).ToList();
            return pickList;
        }
    }
}
