/*
 * Holds the AS5300 phone screens' models. NewPhone and ExistingPhone each own one object per
 * section, the directory section plus the Child sections, and only NewPhone has a ServiceSet. A
 * check runs top-down: Validate calls AllRequiredFieldsHaveValue, which asks only the directory
 * section, and that section tests only whether the user directory number is non-blank. The bool
 * argument decides how a blank number is reported: false returns false, true throws an
 * ApplicationException. No other section's value ever changes the outcome.
 */
using System;

using Unique.Bindable;
using Unique.SwitchAPI.AS5300.DataTransfer.Child;

namespace Unique.SwitchAPI.AS5300.DataTransfer
{
    /// <summary>
    /// A new AS5300 phone as its screen edits it: the directory number and the user's sections.
    /// </summary>
    [Serializable]
    public class NewPhone : BasePropertyManager, IBindingMaster
    {
        /// <summary>
        /// Every section is created here, and only the constructor assigns the private setters, so
        /// a section is never null and stays the same object for the phone's life.
        /// </summary>
        public NewPhone()
        {
            this.NewDirectory = new NewDirectory();
            this.PersonalInformation = new PersonalInformation();
            this.ClassOfService = new ClassOfService();
            this.ChargeInfo = new ChargeInfo();
            this.Location = new Location();
            this.OtherInformation = new OtherInformation();
            // Only a new phone gets a ServiceSet section; ExistingPhone neither creates one nor
            // has the property.
            this.ServiceSet = new ServiceSet();
        }

        public NewDirectory NewDirectory { get; private set; }

        public PersonalInformation PersonalInformation { get; private set; }

        public ClassOfService ClassOfService { get; private set; }

        public ChargeInfo ChargeInfo { get; private set; }

        public Location Location { get; private set; }

        public OtherInformation OtherInformation { get; private set; }

        public ServiceSet ServiceSet { get; private set; }

        /// <summary>
        /// Asks only NewDirectory, which tests just UserDirectoryNumber, so blank names, class of
        /// service or location still give true.
        /// </summary>
        public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
        {
            // A phone needs its directory number.
            return this.NewDirectory.AllRequiredFieldsHaveValue(throwExceptionIfMissingValues);
        }

        /// <summary>
        /// Adds no rule of its own, so Validate and AllRequiredFieldsHaveValue always give the same
        /// answer for the same flag.
        /// </summary>
        public bool Validate(bool throwExceptionIfNotValid)
        {
            return this.AllRequiredFieldsHaveValue(throwExceptionIfNotValid);
        }
    }

    /// <summary>
    /// An AS5300 phone already on the switch as its screen edits it. Its service set is kept as the
    /// switch has it.
    /// </summary>
    [Serializable]
    public class ExistingPhone : BasePropertyManager, IBindingMaster
    {
        /// <summary>
        /// Builds the same sections as NewPhone except ServiceSet, and uses ExistingDirectory in
        /// place of NewDirectory.
        /// </summary>
        public ExistingPhone()
        {
            this.ExistingDirectory = new ExistingDirectory();
            this.PersonalInformation = new PersonalInformation();
            this.ClassOfService = new ClassOfService();
            this.ChargeInfo = new ChargeInfo();
            this.Location = new Location();
            this.OtherInformation = new OtherInformation();
        }

        public ExistingDirectory ExistingDirectory { get; private set; }

        public PersonalInformation PersonalInformation { get; private set; }

        public ClassOfService ClassOfService { get; private set; }

        public ChargeInfo ChargeInfo { get; private set; }

        public Location Location { get; private set; }

        public OtherInformation OtherInformation { get; private set; }

        /// <summary>
        /// The directory section is the only one checked; the flag passes straight through, so a
        /// blank number throws here when it is true.
        /// </summary>
        public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
        {
            return this.ExistingDirectory.AllRequiredFieldsHaveValue(throwExceptionIfMissingValues);
        }

        /// <summary>
        /// Like NewPhone.Validate, this is AllRequiredFieldsHaveValue under another name.
        /// </summary>
        public bool Validate(bool throwExceptionIfNotValid)
        {
            return this.AllRequiredFieldsHaveValue(throwExceptionIfNotValid);
        }
    }

    /// <summary>
    /// The directory number of an AS5300 phone already on the switch, and its aliases.
    /// </summary>
    [Serializable]
    public class ExistingDirectory : BasePropertyManager, IBindingMaster
    {
        /// <summary>
        /// Both fields are created at once, so the required-field check can read
        /// UserDirectoryNumber.Value without a null test on the field.
        /// </summary>
        public ExistingDirectory()
        {
            this.UserDirectoryNumber = new SelectableTextField();
            this.Aliases = new SimpleField<string>();
        }

        public SelectableTextField UserDirectoryNumber { get; private set; }

        public SimpleField<string> Aliases { get; private set; }

        /// <summary>
        /// Aliases is not checked; only the directory number counts.
        /// </summary>
        public bool AllRequiredFieldsHaveValue(bool throwExceptionIfMissingValues)
        {
            // IsNullOrWhiteSpace treats null, "" and "   " alike as missing, while "0" or "1001"
            // passes. For example, "  " with the flag false returns false, and with the flag true
            // throws.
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

namespace Unique.SwitchAPI.AS5300.DataTransfer.Child
{
    /// <summary>The AS5300 user's name and contact numbers.</summary>
    [Serializable]
    public class PersonalInformation : BasePropertyManager
    {
        /// <summary>
        /// The Child sections hold fields only. None of them has a required-field check, so none of
        /// their values affects whether a phone is valid.
        /// </summary>
        public PersonalInformation()
        {
            this.FirstName = new SimpleField<string>();
            this.LastName = new SimpleField<string>();
            this.EMailAddress = new SimpleField<string>();
            this.BusinessPhone = new SimpleField<string>();
            this.HomePhone = new SimpleField<string>();
            this.CellPhone = new SimpleField<string>();
            this.Pager = new SimpleField<string>();
            this.Fax = new SimpleField<string>();
        }

        public SimpleField<string> FirstName { get; private set; }
        public SimpleField<string> LastName { get; private set; }
        public SimpleField<string> EMailAddress { get; private set; }
        public SimpleField<string> BusinessPhone { get; private set; }
        public SimpleField<string> HomePhone { get; private set; }
        public SimpleField<string> CellPhone { get; private set; }
        public SimpleField<string> Pager { get; private set; }
        public SimpleField<string> Fax { get; private set; }
    }

    /// <summary>The class of service of the phone and of its redirected calls.</summary>
    [Serializable]
    public class ClassOfService : BasePropertyManager
    {
        /// <summary>
        /// Cos and RedirectCos are separate fields with no link between them here; setting one
        /// leaves the other empty.
        /// </summary>
        public ClassOfService()
        {
            this.Cos = new SimpleField<string>();
            this.RedirectCos = new SimpleField<string>();
        }

        public SimpleField<string> Cos { get; private set; }
        public SimpleField<string> RedirectCos { get; private set; }
    }

    /// <summary>The charge identifiers calls are billed under.</summary>
    [Serializable]
    public class ChargeInfo : BasePropertyManager
    {
        /// <summary>
        /// Both charge identifiers are plain strings, and nothing here checks their form or whether
        /// they are present.
        /// </summary>
        public ChargeInfo()
        {
            this.PrivateChargeId = new SimpleField<string>();
            this.PublicChargeId = new SimpleField<string>();
        }

        public SimpleField<string> PrivateChargeId { get; private set; }
        public SimpleField<string> PublicChargeId { get; private set; }
    }

    /// <summary>The switch location of the phone.</summary>
    [Serializable]
    public class Location : BasePropertyManager
    {
        /// <summary>
        /// The name and the description are independent fields, and this section checks neither
        /// against the other.
        /// </summary>
        public Location()
        {
            this.LocationName = new SimpleField<string>();
            this.LocationDescription = new SimpleField<string>();
        }

        public SimpleField<string> LocationName { get; private set; }
        public SimpleField<string> LocationDescription { get; private set; }
    }

    /// <summary>The phone's status, time zone and locale.</summary>
    [Serializable]
    public class OtherInformation : BasePropertyManager
    {
        /// <summary>
        /// Status, time zone and locale are free strings here and are not checked against any list.
        /// </summary>
        public OtherInformation()
        {
            this.Status = new SimpleField<string>();
            this.TimeZone = new SimpleField<string>();
            this.Locale = new SimpleField<string>();
        }

        public SimpleField<string> Status { get; private set; }
        public SimpleField<string> TimeZone { get; private set; }
        public SimpleField<string> Locale { get; private set; }
    }

    /// <summary>The service template a new phone is built from.</summary>
    [Serializable]
    public class ServiceSet : BasePropertyManager
    {
        /// <summary>
        /// Only NewPhone constructs this section, so a template is chosen only when a phone is
        /// created.
        /// </summary>
        public ServiceSet()
        {
            this.ServiceTemplate = new SimpleField<string>();
        }

        public SimpleField<string> ServiceTemplate { get; private set; }
    }
}
