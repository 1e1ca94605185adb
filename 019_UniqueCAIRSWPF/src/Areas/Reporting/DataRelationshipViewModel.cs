/*
 * Builds and validates a relationship between a report source and a destination table, matching
 * fields pairwise. Setting Source or DestinationTable loads that schema's field list, and setting
 * SelectedFilter reloads the destination table dropdown. The two selected-field collections hold
 * parallel rows: row i of the source side pairs with row i of the destination side, so they are
 * added and removed together. Validation runs after property-change notifications and publishes
 * the first problem found through ValidationErrors and HasValidationErrors. Initialization pauses
 * this so it runs once, on the finished state.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Unique.Meta.DBSchema;
using Unique.Meta.Report.ViewModel;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    public class DataRelationshipViewModel : Unique.Bindable.SimpleBasePropertyManager
    {
        /// <summary>
        /// Schema load errors keyed by the field-list property name ("SourceFieldList" or
        /// "DestinationFieldList"), so each side holds at most one error.
        /// </summary>
        Dictionary<string, string> m_dictErrorKey = new Dictionary<string, string>();

        public DataRelationshipViewModel(SourceItem p_Source)
        {
            Initialize(p_Source);
        }

        void Initialize(SourceItem p_Source)
        {
            // Validation is paused while Source, the field lists and the filter are assigned, so
            // it does not run against a half-built state.
            m_pauseValidation = true;

            try
            {

                Source = p_Source;

                // Each side starts with one empty row, so the two lists begin at equal length with
                // nothing selected.
                SelectedDestinationFields = CreateNewSelectedFieldList();
                SelectedSourceFields = CreateNewSelectedFieldList();

                // Setting the filter fills DestinationTableList. DestinationTable stays null, so
                // with a Source set the first Validate reports "Select Destination Table".
                SelectedFilter = "Tables Only";
            }

            finally
            {
                m_pauseValidation = false;
            }

            // Runs outside the finally block, so it is skipped if initialization throws.
            Validate();
        }

        void UpdateDestinationTableDropdown()
        {
            DestinationTableList = new ObservableCollection<RootDefinition>(Unique.Framework.SystemSetting.Data.ApplicationData.GetSchemaList(SelectedFilter));
        }

        ObservableCollection<RelationshipFieldSelectionViewModel> CreateNewSelectedFieldList()
        {
            ObservableCollection<RelationshipFieldSelectionViewModel> newList = new ObservableCollection<RelationshipFieldSelectionViewModel>();
            // The row holds this view model as its parent, so selecting a field in it re-runs this
            // object's validation.
            newList.Add(new RelationshipFieldSelectionViewModel(this));

            return newList;
        }

        SourceItem m_Source;
        public SourceItem Source
        {
            get
            {
                return m_Source;
            }

            set
            {
                if (SetPropertyField(ref m_Source, value, "Source"))
                {
                    // A null Source gives a null schema key, which yields a null field list with
                    // no recorded error.
                    SourceFieldList = GetFieldList(value?.SchemaKey, "SourceFieldList");
                }
            }
        }

        ObservableCollection<FieldDefinition> GetFieldList(string schemaKey, string fieldKey)
        {
            // Clears the earlier error for this side first, so a later load can record a new error
            // without a duplicate key, and a successful load leaves no stale error.
            m_dictErrorKey.Remove(fieldKey);

            // Null or empty means nothing is selected, not a failure, so no error is recorded.
            if (string.IsNullOrEmpty(schemaKey))
                return null;

            try
            { 
                var schema = Unique.Framework.SystemSetting.Data.ApplicationData.GetSchemaItem(schemaKey);
                return new ObservableCollection<FieldDefinition>(schema.FieldList);
            }
            catch (Exception)
            {
                // Any exception from the lookup is turned into a message that
                // ReturnValidationError reports, and the list becomes null.
                m_dictErrorKey.Add(fieldKey, "Unable to load schema, " + schemaKey + ".");
                return null;
            }
        }

        public void AddNewSelectionFields()
        {
            // Both field lists must be loaded before rows are added.
            if (SourceFieldList == null)
                throw new ApplicationException("No source fields available.");

            if (DestinationFieldList == null)
                throw new ApplicationException("Destination table has not been selected or is not valid.");

            // Both sides grow by one row together, so row i of each list stays paired.
            SelectedSourceFields.Add(new RelationshipFieldSelectionViewModel(this));
            SelectedDestinationFields.Add(new RelationshipFieldSelectionViewModel(this));
            Validate();
        }

        public void RemoveLastField()
        {
            if (SourceFieldList == null)
                throw new ApplicationException("No source fields available.");

            if (DestinationFieldList == null)
                throw new ApplicationException("Destination table has not been selected or is not valid.");

            // Removes the last pair from both sides. A list that is already empty would make
            // RemoveAt throw.
            SelectedSourceFields.RemoveAt(SelectedSourceFields.Count - 1);
            SelectedDestinationFields.RemoveAt(SelectedDestinationFields.Count - 1);

            // Keeps at least one pair. With one pair, removing it leaves zero and a fresh empty
            // pair is added, so the count stays at 1. AddNewSelectionFields runs its own Validate.
            if (SelectedSourceFields.Count == 0)
            {
                AddNewSelectionFields();
            }
            else
            {
                Validate();
            }
        }

        ObservableCollection<RelationshipFieldSelectionViewModel> m_SelectedSourceFields;
        public ObservableCollection<RelationshipFieldSelectionViewModel> SelectedSourceFields
        {
            get
            {
                return m_SelectedSourceFields;
            }

            set
            {
                SetPropertyField(ref m_SelectedSourceFields, value, "SelectedSourceFields");
            }
        }

        RootDefinition m_DestinationTable;
        public RootDefinition DestinationTable
        {
            get
            {
                return m_DestinationTable;
            }

            set
            {
                if (SetPropertyField(ref m_DestinationTable, value, "DestinationTable"))
                {
                    // Choosing a destination table loads its fields. Rows already selected are
                    // left as they are.
                    DestinationFieldList = GetFieldList(value?.Key, "DestinationFieldList");
                }
            }
        }

        ObservableCollection<RelationshipFieldSelectionViewModel> m_SelectedDestinationFields;
        public ObservableCollection<RelationshipFieldSelectionViewModel> SelectedDestinationFields
        {
            get
            {
                return m_SelectedDestinationFields;
            }

            set
            {
                SetPropertyField(ref m_SelectedDestinationFields, value, "SelectedDestinationFields");
            }
        }

        ObservableCollection<FieldDefinition> m_SourceFieldList;
        public ObservableCollection<FieldDefinition> SourceFieldList
        {
            get
            {
                return m_SourceFieldList;
            }

            set
            {
                SetPropertyField(ref m_SourceFieldList, value, "SourceFieldList");
            }
        }

        ObservableCollection<RootDefinition> m_DestinationTableList;
        public ObservableCollection<RootDefinition> DestinationTableList
        {
            get
            {
                return m_DestinationTableList;
            }

            set
            {
                SetPropertyField(ref m_DestinationTableList, value, "DestinationTableList");
            }
        }

        /// <summary>
        /// Fetched again from SchemaFilterOption on every read.
        /// </summary>
        public List<string> SchemaFilterList
        {
            get
            {
                return Unique.Meta.DBSchema.SchemaFilterOption.GetFilterList();
            }
        }

        string m_SelectedFilter;
        public string SelectedFilter
        {
            get
            {
                return m_SelectedFilter;
            }

            set
            {
                if (SetPropertyField(ref m_SelectedFilter, value, "SelectedFilter"))
                {
                    // A changed filter replaces the destination table list. DestinationTable
                    // itself is not cleared.
                    UpdateDestinationTableDropdown();
                }
            }
        }

        ObservableCollection<FieldDefinition> m_DestinationFieldList;
        public ObservableCollection<FieldDefinition> DestinationFieldList
        {
            get
            {
                return m_DestinationFieldList;
            }

            set
            {
                SetPropertyField(ref m_DestinationFieldList, value, "DestinationFieldList");
            }
        }        


        #region Validation

        public void Validate()
        {
            // An empty string means valid. Any text is the first problem found.
            string error = ReturnValidationError();

            ValidationErrors = error;
            HasValidationErrors = !string.IsNullOrEmpty(error);
        }

        string ReturnValidationError()
        {
            // Checks run in a fixed order: source, destination table, schema load errors, row
            // counts, then each row. Only the first failure is reported.
            if (Source == null)
            {
                return "Missing source.";
            }

            else if (DestinationTable == null)
            {
                return "Select Destination Table";
            }

            else //Determine error in schema initialization
            {
                // Returns the first recorded schema error enumerated, if any. With none, the loop
                // ends and checking continues below.
                foreach (var pair in m_dictErrorKey)
                {
                    return pair.Value;
                }
            }

            if (SelectedSourceFields.Count != SelectedDestinationFields.Count)
            {
                return "Source field and destination field count does not match.";
            }

            // Rows are compared by index. Example: source row 0 with destination row 0, then row 1
            // with row 1.
            for (int i = 0; i < SelectedSourceFields.Count; i++)
            {
                var sourceFieldSelection = SelectedSourceFields[i];
                var destinationFieldSelection = SelectedDestinationFields[i]; 

                if (sourceFieldSelection.SelectedField == null)
                {
                    return "Source field has not been selected.";
                }

                if (destinationFieldSelection.SelectedField == null)
                {
                    return "Destination field has not been selected.";
                }

                // Both fields are known to be non-null here, because the two checks above return
                // first.
                if (IsDataTypeCompatible(sourceFieldSelection, destinationFieldSelection) == false)
                {
                    var message = string.Format("Data type for field, {0}, does not match data type for field, {1}", sourceFieldSelection.SelectedField, destinationFieldSelection.SelectedField);
                    return message;
                }                
            }

            return string.Empty;
        }

        bool IsDataTypeCompatible(RelationshipFieldSelectionViewModel first, RelationshipFieldSelectionViewModel second)
        {
            // Delegates to FieldDefinition.IsCompatible on the source field, passing the
            // destination field.
            return first.SelectedField.IsCompatible(second.SelectedField);
        }

        string m_ValidationErrors;
        public string ValidationErrors
        {
            get
            {
                return m_ValidationErrors;
            }

            set
            {
                SetPropertyField(ref m_ValidationErrors, value, "ValidationErrors");
            }
        }

        bool m_HasValidationErrors;
        public bool HasValidationErrors
        {
            get
            {
                return m_HasValidationErrors;
            }

            set
            {
                SetPropertyField(ref m_HasValidationErrors, value, "HasValidationErrors");
            }
        }

        bool m_pauseValidation;
        protected override void OnPropertyChanged(string propertyName = null)
        {
            // The base notification runs first, so bindings are told of the change whether or not
            // validation is paused.
            base.OnPropertyChanged(propertyName);

            if (m_pauseValidation)
                return;

            Validate();
        }
        #endregion
    }
}
