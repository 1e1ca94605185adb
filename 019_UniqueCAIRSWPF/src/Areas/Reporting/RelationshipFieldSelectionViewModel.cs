/*
 * One row of a field pairing. It holds the field chosen from a list and re-runs its parent
 * relationship's validation whenever one of its properties changes.
 */
using Unique.Meta.DBSchema;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    public class RelationshipFieldSelectionViewModel : Unique.Bindable.SimpleBasePropertyManager
    {
        public RelationshipFieldSelectionViewModel(DataRelationshipViewModel p_Parent)
        {
            Parent = p_Parent;
        }

        public DataRelationshipViewModel Parent { get; set; }

        FieldDefinition m_SelectedField;
        public FieldDefinition SelectedField
        {
            get
            {
                return m_SelectedField;
            }

            set
            {
                SetPropertyField(ref m_SelectedField, value, "SelectedField");
            }
        }

        protected override void OnPropertyChanged(string propertyName = null)
        {
            base.OnPropertyChanged(propertyName);
            // Requires Parent to be set. Any change to the row re-validates the whole
            // relationship.
            Parent.Validate();
        }
    }
}
