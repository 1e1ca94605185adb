using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.Model.Display;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// Works out the VoIP field values of one conversion from its association set. Each item names
    /// a VoIP field (To_Switch_Field_Group / To_Switch_Field) and its source: From_Switch_Field,
    /// text with TDM fields in double angle brackets (see AssociationValidation), each filled from
    /// the set's spreadsheet lookup row (the lookup item whose DN is the TDM number, else the VoIP
    /// number) when that row has the field, else from the TDM data; then, when the item has a
    /// translation table, the value's translation; and, when that leaves nothing, Default_Value.
    /// </summary>
    public class AssociationsProject
    {
        private readonly List<TDMToVoipAssociationItem> m_Items;
        private readonly TdmInfo m_TdmData;
        private readonly TDMToVoipLookupItem m_LookupRow;
        private readonly Dictionary<string, string> m_Translations = new Dictionary<string, string>();

        public AssociationsProject(AssociationSet assocSet, TdmInfo tdmData, VoipInfo voipData)
        {
            m_Items = assocSet != null && assocSet.AssociationItems != null ? assocSet.AssociationItems : new List<TDMToVoipAssociationItem>();
            m_TdmData = tdmData ?? new TdmInfo();
            m_LookupRow = FindLookupRow(assocSet, m_TdmData, voipData);

            FieldsToOverwriteOnUpdateExisting = new Dictionary<string, List<string>>();
            foreach (TDMToVoipAssociationItem item in m_Items.Where(i => i.Overwrite_Existing))
            {
                string group = item.To_Switch_Field_Group ?? string.Empty;
                if (!FieldsToOverwriteOnUpdateExisting.ContainsKey(group))
                    FieldsToOverwriteOnUpdateExisting[group] = new List<string>();
                FieldsToOverwriteOnUpdateExisting[group].Add(item.To_Switch_Field);
            }
        }

        /// <summary>Field group name to the fields whose items are marked Overwrite_Existing.</summary>
        public Dictionary<string, List<string>> FieldsToOverwriteOnUpdateExisting { get; private set; }

        /// <summary>
        /// The value the set gives the VoIP field: empty when its item yields nothing, null when no
        /// item maps the field.
        /// </summary>
        public string GetFieldValue(string fieldGroupName, string fieldName)
        {
            TDMToVoipAssociationItem item = m_Items.FirstOrDefault(i =>
                string.Equals(i.To_Switch_Field_Group, fieldGroupName, StringComparison.OrdinalIgnoreCase)
                && string.Equals(i.To_Switch_Field, fieldName, StringComparison.OrdinalIgnoreCase));
            if (item == null) return null;

            string value = ResolveSource(item.From_Switch_Field);
            if (!string.IsNullOrEmpty(value) && item.Translation_Main_Guid.HasValue)
                value = Translate(item.Translation_Main_Guid.Value, value);
            if (string.IsNullOrEmpty(value))
                value = item.Default_Value;
            return value ?? string.Empty;
        }

        /// <summary>
        /// The source text with each bracketed field filled in; null when it names fields and none
        /// has a value, so the default applies. Text without brackets is taken as it is.
        /// </summary>
        private string ResolveSource(string sourceText)
        {
            if (string.IsNullOrEmpty(sourceText)) return null;
            List<string> names = AssociationValidation.GetFieldNames(sourceText);
            if (names.Count == 0) return sourceText;

            bool anyValue = false;
            string value = AssociationValidation.ReplaceFieldNames(sourceText, name =>
            {
                string fieldValue = GetSourceFieldValue(name);
                if (!string.IsNullOrEmpty(fieldValue)) anyValue = true;
                return fieldValue;
            });
            return anyValue ? value.Trim() : null;
        }

        private string GetSourceFieldValue(string name)
        {
            string value;
            if (m_LookupRow != null && TdmInfo.TryGetColumnValue(m_LookupRow, name, out value))
                return value;
            return m_TdmData.GetFieldValue(name);
        }

        /// <summary>The translation table's value for the original; null when the table has none.</summary>
        private string Translate(Guid translationMainGuid, string original)
        {
            string key = translationMainGuid.ToString() + "|" + original;
            string translated;
            if (m_Translations.TryGetValue(key, out translated)) return translated;
            TDMToVoipTranslationItem row = TDMToVoipTranslationItem.FirstOrDefault(
                "WHERE TDMToVoipTranslationMainGuid = @0 AND OriginalValue = @1", translationMainGuid, original);
            translated = row == null ? null : row.TranslatedValue;
            m_Translations[key] = translated;
            return translated;
        }

        private static TDMToVoipLookupItem FindLookupRow(AssociationSet assocSet, TdmInfo tdmData, VoipInfo voipData)
        {
            if (assocSet == null || assocSet.SpreadsheetLookupItems == null) return null;
            foreach (string number in new[] { tdmData.OriginalPrimaryNumber, tdmData.PrimaryNumber, voipData == null ? null : voipData.NewVoipNumber })
            {
                if (string.IsNullOrEmpty(number)) continue;
                TDMToVoipLookupItem row = assocSet.SpreadsheetLookupItems.FirstOrDefault(i => string.Equals((i.DN ?? string.Empty).Trim(), number.Trim(), StringComparison.OrdinalIgnoreCase));
                if (row != null) return row;
            }
            return null;
        }
    }
}
