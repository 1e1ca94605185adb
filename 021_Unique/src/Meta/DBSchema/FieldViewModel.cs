/*
 * Gathers and previews whether a field is required by admin. RequiredField reads the cached report
 * config, per-profile requiredness records and field customizations into a RequiredDialogData,
 * split into a report part, a table-level part and an everywhere part. RequiredPreview takes such
 * data and computes one effective RequiredByAdmin flag for each requiredness profile. The report
 * setting overrides everything, table-level profile entries take precedence over everywhere ones,
 * and profiles without an entry or marked UseDefault fall back to the field's default. The
 * remaining classes are plain data carriers for these two and for dropdown items.
 */
using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Table.FieldCustomization;
using Unique.DTO.Table.ProfileFieldRequired;
using Unique.DTO.Table.RequirednessProfile;
using Unique.DTO.Table.SecondaryGroup;
using Unique.DTO.Table.SecurityContainer;
using Unique.Meta.Cache;
using Unique.Meta.Def;
using Unique.Meta.SystemLibrary;

/*
 * 1.) Determine requiredness for admin level reports
 * 2.) Admin level profiles are assigned priority for requiredness between Everywhere and TableOrView.
*/

namespace Unique.Meta.DBSchema
{
    public class RequiredField
    {
        private Framework.Security.Model.UserPrivileges _UserPrivs { get; set; }
        private BasicFieldProperties _FieldProps{ get; set; }

        /// <summary>
        /// Filled by GetRequiredFieldInfo. The constructor creates it with empty parts so the steps
        /// can write into it directly.
        /// </summary>
        public RequiredDialogData DialogData { get; set; }

        public RequiredField(BasicFieldProperties fieldProps, Framework.Security.Model.UserPrivileges userPrivs)
        {
            _FieldProps = fieldProps;
            _UserPrivs = userPrivs;

            DialogData = new RequiredDialogData();
        }

        public void GetRequiredFieldInfo()
        {
            // The three steps write separate parts of DialogData and don't read each other's
            // output, so their order does not change the result.
            FieldIsRequiredInReport();
            GetProfiles();

            // An empty table name fetches the customization that applies everywhere; the table
            // name fetches the one for this table.
            DialogData.Everywhere.FieldCustomization = MetadataCache.Instance.FetchFieldCustomizationByProp(string.Empty, _FieldProps.OriginalFieldName);
            DialogData.TableOrView.FieldCustomization = MetadataCache.Instance.FetchFieldCustomizationByProp(_FieldProps.TableName, _FieldProps.OriginalFieldName);
        }
         
        private void FieldIsRequiredInReport()
        {
            DialogData.Report.ReportKey = _FieldProps.ReportKey;   
            DialogData.Report.FieldName = _FieldProps.OriginalFieldName;
            DialogData.Report.TableName = _FieldProps.TableName;

            var reportConfig = MetadataCache.Instance.FetchReportConfigFromCache(_FieldProps.ReportKey);
            // Takes the first display field whose definition name equals OriginalFieldName
            // exactly, including case, and copies its flag. With no match the flag is false.
            foreach (var reportField in reportConfig.Standard.DisplayFieldList)
            {
                if (reportField.Field.Definition.Name.Equals(_FieldProps.OriginalFieldName))
                {
                    DialogData.Report.RequiredByAdmin = reportField.RequiredByAdmin;
                    
                    return;
                }
            }

            DialogData.Report.RequiredByAdmin = false;
        }

        private void GetProfiles()
        {
            var profileFields = MetadataCache.Instance.FetchProfileFieldRequired(_FieldProps.OriginalFieldName);

            foreach (var profile in profileFields)
            {
                // UseDefault stays false here, so these profiles keep their stored Required value
                // in the preview unless the report requires the field.
                var fieldProfile = new FieldProfileProps() { Guid = profile.Value.GUID, RequiredByAdmin = profile.Value.Required };

                // A record with no table name applies everywhere and any other goes to the
                // table-level group. Both groups are keyed by ProfileGUID, so two records for the
                // same profile in one group would make Add throw.
                if (string.IsNullOrEmpty(profile.Value.TableName))
                {
                    DialogData.Everywhere.ProfileFields.Add(profile.Value.ProfileGUID, fieldProfile);
                }
                else
                {
                    DialogData.TableOrView.ProfileFields.Add(profile.Value.ProfileGUID, fieldProfile);
                }
            }
        }
    }

    public class RequiredPreview
    {
        private RequiredDialogData _DialogData { get; set; }
        private bool _RequiredByDefault { get; set; }
        private List<RequirednessProfile> _Profiles { get; set; }


        public Dictionary<Guid, CommonFieldProps> PreviewData { get; set; } 

        public static Dictionary<Guid, CommonFieldProps> GetRequiredPreview(RequiredDialogData data)
        {
            var preview = new RequiredPreview(data);
            preview.GetRequiredPreview();

            return preview.PreviewData;
        }

        private RequiredPreview(RequiredDialogData data)
        {
            _DialogData = data;
            // _RequiredByDefault reads _DialogData, so it must be computed after that field is
            // set.
            _RequiredByDefault = GetDefaultSetting();
            
            _Profiles = ReportLibrary.QueryRequirednessProfiles(1);
            PreviewData = new Dictionary<Guid, CommonFieldProps>();
        }

        private void GetRequiredPreview()
        {
            //These are in the schema, so they will always show
            foreach(var profile in _DialogData.TableOrView.ProfileFields)
            {   
                //Notice if the ReportConfig has RequiredByAdmin, it always wins and needs no further testing. 
                if (_DialogData.Report.RequiredByAdmin)
                {
                    profile.Value.RequiredByAdmin = _DialogData.Report.RequiredByAdmin;
                }
                else if (profile.Value.UseDefault)
                {
                    profile.Value.RequiredByAdmin = _RequiredByDefault;
                }
                else
                {
                    //We already have the Required value
                    profile.Value.RequiredByAdmin = profile.Value.RequiredByAdmin;
                }
                
                // PreviewData holds the same FieldProfileProps objects as the dialog data, so the
                // flags set above also change _DialogData.
                PreviewData.Add(profile.Key, profile.Value);
            }

            //This may include fields that are in the ProfileFields, in which case we need to bypass them.
            foreach(var profile in _DialogData.Everywhere.ProfileFields)
            {   
                // A profile already added from the table-level group keeps that entry, and its
                // everywhere entry is skipped.
                if (PreviewData.ContainsKey(profile.Key))
                {
                    continue;
                }

                if (_DialogData.Report.RequiredByAdmin)
                {
                    profile.Value.RequiredByAdmin = _DialogData.Report.RequiredByAdmin;
                }
                else if (profile.Value.UseDefault)
                {
                    profile.Value.RequiredByAdmin = _RequiredByDefault;
                }
                else
                {
                    profile.Value.RequiredByAdmin = profile.Value.RequiredByAdmin;
                }

                PreviewData.Add(profile.Key, profile.Value);
            }

            //We must now get all of the other remaining profiles which don't have this field as one of having a value for the field.
            foreach(var reqProfile in _Profiles)
            {
                if (PreviewData.ContainsKey(reqProfile.GUID))
                {
                    continue;
                }

                // Profiles with no record for this field get the report flag if it is set,
                // otherwise the field's default. Example: report not required and default true
                // gives true for each such profile.
                var previewProfile = new CommonFieldProps() { Guid = reqProfile.GUID };

                if (_DialogData.Report.RequiredByAdmin)
                {
                    previewProfile.RequiredByAdmin = _DialogData.Report.RequiredByAdmin;
                }
                else
                {
                    previewProfile.RequiredByAdmin = _RequiredByDefault;
                }
                PreviewData.Add(reqProfile.GUID, previewProfile);
            }
        }

        private bool GetDefaultSetting()
        {
            // A TableOrView customization decides whenever it exists, even if its flag is false.
            // The Everywhere one is used only when TableOrView or its FieldCustomization is null,
            // and the result is false when both are missing. Example:
            // TableOrView.FieldCustomization null and Everywhere's flag true gives true.
            return (_DialogData.TableOrView?.FieldCustomization?.RequiredByAdmin) ?? (_DialogData.Everywhere?.FieldCustomization?.RequiredByAdmin) ?? false;
        }
    }

    public class CustomFieldProperties : RequiredFieldProperties
    {
        public string CustomFieldName { get; set; }
        public bool Visible { get; set; }
    }

    public class DropdownFieldProperties : BasicFieldProperties
    {
        public bool IsCustomDropdown { get; set; }
    }

    public class RequiredFieldProperties : BasicFieldProperties
    {
        public bool RequiredByAdmin { get; set; } = false;
        public bool IsEverywhere { get; set; } = false;
        public bool IsReport { get; set; } = false;
        public List<Unique.DTO.Table.ProfileFieldRequired.DTOBasic> ProfileFields { get; set; }
        public FieldInfo<Unique.DTO.Table.FieldCustomization.DTOBasic> FieldCustomization { get; set; }
    }

    public class BasicFieldProperties
    {
        public string TableName { get; set; }
        public string OriginalFieldName { get; set; }
        public string ReportKey { get; set; }
    }

    /// <summary>
    /// Pairs an everywhere value with a table-level value of the same type.
    /// </summary>
    public class FieldInfo<T>
    {
        public T Everywhere { get; set; }
        public T InTable { get; set; }
    }

    /*Create a class to hold the data for the Dialog.*/
    public class RequiredDialogData
    {
        public Everywhere Everywhere { get; set; }
        public TableOrView TableOrView { get; set; }
        public ReportData Report { get; set; }

        public RequiredDialogData()
        {
            Everywhere = new Everywhere();
            TableOrView = new TableOrView();
            Report = new ReportData();
        }
    }

    public class Everywhere
    {
        public CommonFieldProps FieldCustomization { get; set; }
        public Dictionary<Guid, FieldProfileProps> ProfileFields { get; set; }

        /// <summary>
        /// Both members start non-null, so RequiredField can fill them and RequiredPreview can
        /// enumerate them without checks.
        /// </summary>
        public Everywhere()
        {
            FieldCustomization = new CommonFieldProps();
            ProfileFields = new Dictionary<Guid, FieldProfileProps>();
        }
    }

    public class TableOrView
    {
        public CommonFieldProps FieldCustomization { get; set; }
        public Dictionary<Guid, FieldProfileProps> ProfileFields { get; set; }

        public TableOrView()
        {
            FieldCustomization = new CommonFieldProps();
            ProfileFields = new Dictionary<Guid, FieldProfileProps>();
        }
    }

    public class CommonFieldProps
    {
        public Guid Guid { get; set; }
        public bool RequiredByAdmin { get; set; } = false;
    }

    public class FieldProfileProps: CommonFieldProps
    {
        /// <summary>
        /// When true, RequiredPreview replaces this profile's RequiredByAdmin with the field's
        /// default, unless the report setting already requires the field.
        /// </summary>
        public bool UseDefault { get; set; } = false;
    }
      
    public class ReportData
    {
        public string ReportKey { get; set; }
        public string FieldName { get; set; }
        public string TableName { get; set; }
        /// <summary>
        /// When true, it overrides every profile's flag in RequiredPreview.
        /// </summary>
        public bool RequiredByAdmin { get; set; }
    }

    public class DropdownItem
    {
        public Guid dropdownKey { get; set; }

        public string value { get; set; }
    }

    public class StringDropdownItem
    {
        public StringDropdownItem(string dropdownKey, string value)
        {
            this.dropdownKey = dropdownKey;
            this.value = value;
        }
        public string dropdownKey { get; set; }

        public string value { get; set; }
    }
}
