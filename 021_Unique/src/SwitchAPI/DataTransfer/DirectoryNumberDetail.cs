using System;

using Unique.Bindable;

namespace Unique.SwitchAPI.Cisco.DataTransfer
{
    /// <summary>
    /// The directory number (line) detail of a Cisco phone button: the number, typed or chosen
    /// from the number plan, and the number plan listing it was chosen from.
    /// </summary>
    [Serializable]
    public class MasterDirectoryNumber : BasePropertyManager, IBindingMaster
    {
        public MasterDirectoryNumber()
        {
            this.DirectoryNumber = new SelectableTextField();
            this.GlobalLineSettings = new GlobalLineSettings();
        }

        public SelectableTextField DirectoryNumber { get; private set; }

        /// <summary>
        /// The settings of the line shared by every phone it appears on.
        /// </summary>
        public GlobalLineSettings GlobalLineSettings { get; private set; }

        private Guid m_numberPlanListingGuid;
        public Guid NumberPlanListingGuid
        {
            get { return m_numberPlanListingGuid; }
            set { SetPropertyField(ref m_numberPlanListingGuid, value); }
        }

        public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
        {
            // A line needs its directory number.
            if (!string.IsNullOrWhiteSpace(this.DirectoryNumber.Value)) return true;
            if (throwExceptionIfMissingValues) throw new ApplicationException("Directory Number is required.");
            return false;
        }

        public bool Validate(bool throwExceptionIfNotValid)
        {
            return this.AllRequiredFieldsHaveValue(throwExceptionIfNotValid);
        }
    }
}

namespace Unique.SwitchAPI.AS5300.DataTransfer.Child
{
    /// <summary>
    /// The directory number of a new AS5300 phone: the user's number, typed or chosen from the
    /// number plan, and the number plan listing it was chosen from.
    /// </summary>
    [Serializable]
    public class NewDirectory : BasePropertyManager, IBindingMaster
    {
        public NewDirectory()
        {
            this.UserDirectoryNumber = new SelectableTextField();
            this.Aliases = new SimpleField<string>();
        }

        public SelectableTextField UserDirectoryNumber { get; private set; }

        /// <summary>Other numbers or names the user is reached by.</summary>
        public SimpleField<string> Aliases { get; private set; }

        private Guid m_numberPlanListingGuid;
        public Guid NumberPlanListingGuid
        {
            get { return m_numberPlanListingGuid; }
            set { SetPropertyField(ref m_numberPlanListingGuid, value); }
        }

        public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
        {
            if (!string.IsNullOrWhiteSpace(this.UserDirectoryNumber.Value)) return true;
            if (throwExceptionIfMissingValues) throw new ApplicationException("Directory Number is required.");
            return false;
        }

        public bool Validate(bool throwExceptionIfNotValid)
        {
            return this.AllRequiredFieldsHaveValue(throwExceptionIfNotValid);
        }
    }
}
