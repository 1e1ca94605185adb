using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Bindable;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The reports of an external integration as a record form runs them: the integration's
    /// metadata and the values given for its inputs. The report list loads it (GlobalCustomReport
    /// LoadReportList for an ExternalIntegration parent) and the client passes it with each run
    /// ("CustomReport_ExternalIntegrationModel") so the inputs filter the report.
    /// </summary>
    public class ExternalIntegrationSet
    {
        public ExternalIntegrationSet()
        {
            InputList = new List<ExternalIntegrationInput>();
        }

        public CustomExternalIntegration Metadata { get; set; }

        /// <summary>The table of the record the reports are run from (e.g. CollectSource).</summary>
        public string RecordTableName { get; set; }

        /// <summary>The inputs given a value (or offered for one) for the next run.</summary>
        public List<ExternalIntegrationInput> InputList { get; set; }

        /// <summary>
        /// The integration stored under integrationKey, with an input for each parent filter
        /// whose values come from the record table; the host form sets the record as its value.
        /// </summary>
        public static ExternalIntegrationSet Load(string integrationKey, string recordTableName)
        {
            var result = new ExternalIntegrationSet();
            result.Metadata = CustomExternalIntegration.Load(integrationKey);
            result.RecordTableName = recordTableName;

            if (!string.IsNullOrEmpty(recordTableName))
            {
                foreach (CustomInputDefinition inputDef in result.Metadata.Standard.InputDefinitionList)
                {
                    if (!inputDef.Setting.ShouldInclude()) continue;
                    if (!inputDef.IsParentFilter) continue;
                    if (!string.Equals(inputDef.DropdownTableName, recordTableName, StringComparison.OrdinalIgnoreCase)) continue;
                    result.InputList.Add(new ExternalIntegrationInput(result, inputDef));
                }
            }
            return result;
        }

        /// <summary>
        /// Before the search control shows the set: every input the user may fill in (used, not a
        /// parent filter, not excluded from the UI filter) gets an entry in InputList, in the
        /// definition's order after the inputs already there.
        /// </summary>
        public void BeforeBindData()
        {
            if (Metadata?.Standard?.InputDefinitionList == null) return;

            foreach (CustomInputDefinition inputDef in Metadata.Standard.InputDefinitionList)
            {
                if (!inputDef.Setting.ShouldInclude()) continue;
                if (inputDef.IsParentFilter || inputDef.ExcludeFromUIFilter) continue;
                if (InputList.Any(i => ReferenceEquals(i.Definition, inputDef))) continue;
                InputList.Add(new ExternalIntegrationInput(this, inputDef));
            }
        }
    }

    /// <summary>
    /// One input of an external integration set and the value given for it.
    /// </summary>
    public class ExternalIntegrationInput : BasePropertyManager
    {
        public ExternalIntegrationInput(ExternalIntegrationSet parentSet, CustomInputDefinition definition)
        {
            ParentSet = parentSet;
            Definition = definition;
        }

        [Newtonsoft.Json.JsonIgnore]
        public ExternalIntegrationSet ParentSet { get; private set; }

        public CustomInputDefinition Definition { get; private set; }

        /// <summary>The caption of the input's field (its name when it has none).</summary>
        public string Caption
        {
            get
            {
                var def = Definition?.RelatedField?.Definition;
                if (def == null) return Definition?.DropdownTableName;
                return string.IsNullOrEmpty(def.Caption) ? def.Name : def.Caption;
            }
        }

        private ValueItem m_Value;
        /// <summary>The value the report is filtered by; none leaves the input out.</summary>
        public ValueItem Value
        {
            get { return m_Value; }
            set { SetPropertyField(ref m_Value, value); }
        }

        /// <summary>The value as the search control edits it.</summary>
        public string ValueText
        {
            get { return m_Value?.ToString(); }
            set { Value = string.IsNullOrEmpty(value) ? null : new ValueItem(value); }
        }
    }

    /// <summary>
    /// A value handed to a report input (a record's GUID, a number, a text).
    /// </summary>
    public class ValueItem
    {
        public ValueItem(object value)
        {
            Value = value;
        }

        public object Value { get; private set; }

        /// <summary>
        /// The text a report shows for the value (a record's name for its GUID); null when none is given.
        /// </summary>
        public string DisplayText { get; set; }

        public override string ToString()
        {
            return Value == null ? string.Empty : Convert.ToString(Value);
        }
    }
}
