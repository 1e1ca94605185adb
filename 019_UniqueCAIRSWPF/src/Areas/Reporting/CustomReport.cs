/*
 * Supporting types for a custom report builder: fixed destination captions, selectable wrappers
 * around delivery and external-integration metadata read from a DTO's JSON, a bool-to-radio-button
 * converter, and a stored user preference. The two wrapper models keep their selection in a field
 * set through SetPropertyField. Get ReportBuilderPreference through Load, because only an instance
 * marked as loaded writes itself back to local JSON storage when a setting changes.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using System.Globalization;
using System.Xml.Serialization;

using Unique.Bindable;
using Unique.Common;
using Unique.Framework;
using Unique.Meta;
using Unique.Meta.Report;
using Unique.DTO;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.DataAccess;
using Unique.Utilities;
using Unique.Utilities.Common;
using Unique.Utilities.DAO;
using Unique.Utilities.Data;
using Unique.Utilities.Data.Cache;
using Unique.Utilities.DataManagement.Bulk;
using Unique.Utilities.DataManagement.DML;
using Unique.Utilities.Expression;
using Unique.Utilities.Expression.CAIRS;
using Unique.Utilities.Security;
using Unique.Utilities.Extension;
using Unique.Image;

using Unique.CAIRS.WPF.Common;
using Unique.Framework.Storage;
using System.Windows.Controls.Primitives;
using Newtonsoft.Json;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// Instance properties return constant captions, so the values must be read from an object and
    /// cannot be reached as static members.
    /// </summary>
    public class CustomReportDestination
    {
        public string Display => "Display";

        public string Search => "Search";

        public string Sort => "Sort";

        public string LinkedReport => "Linked Report";

        public string Advanced => "Advanced";
    }
    public class DeliveryOptionModel : BasePropertyManager
    {
        private bool m_IsSelected;
        public bool IsSelected
        {
            get { return m_IsSelected; }
            set { SetPropertyField(ref m_IsSelected, value); }
        }
        public CustomReportDelivery MetaData { get; set; }

        /// <summary>
        /// MetaData must be assigned before Caption is read; NewFromDTO does this, but a model
        /// built with the plain constructor has none.
        /// </summary>
        public string Caption => MetaData.Caption;

        /// <summary>
        /// Only the DTO's JSONStandard text is used, and the new model starts unselected.
        /// </summary>
        internal static DeliveryOptionModel NewFromDTO(DTOBasic dtoItem)
        {
            DeliveryOptionModel aDTO = new DeliveryOptionModel();
            aDTO.MetaData = CustomReportDelivery.DeserializeJSON(dtoItem.JSONStandard);
            return aDTO;
        }
    }
    public class ExternalIntegrationModel : BasePropertyManager
    {
        private bool m_IsSelected;
        public bool IsSelected
        {
            get { return m_IsSelected; }
            set { SetPropertyField(ref m_IsSelected, value); }
        }
        public ExternalReportIntegration MetaData { get; set; }

        public string Caption => MetaData.Caption;

        internal static ExternalIntegrationModel NewFromDTO(DTOBasic dtoItem)
        {
            ExternalIntegrationModel aDTO = new ExternalIntegrationModel();
            aDTO.MetaData = ExternalReportIntegration.DeserializeJSON(dtoItem.JSONStandard);
            return aDTO;
        }
    }
    public class BoolRadioConverter : IValueConverter
    {
        public bool Inverse { get; set; }

        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            // The bound value must be a non-null bool, or the cast fails.
            bool theValue = (bool)value;
            return Inverse ? !theValue : theValue;
        }

        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            bool theValue = (bool)value;
            // An unchecked button returns null instead of false, so only the button that becomes
            // checked sets the source value. For example, with Inverse true, checking the button
            // writes false.
            if (!theValue)
            {
                return null;
            }
            else
            {
                return !Inverse;
            }
        }
    }

    public class ReportBuilderPreference : BasePropertyManager
    {
        private const string mc_PreferenceFile = "ReportBuilderPreference.json";

        /// <summary>
        /// Stays false on any instance not returned by Load, so property sets on such an instance
        /// never write the file, including any set while the object is being read back.
        /// </summary>
        private bool IsLoaded;

        public static ReportBuilderPreference Load()
        {
            var result = LocalJsonStorage.GetObjectOrDefault<ReportBuilderPreference>(mc_PreferenceFile);
            result.IsLoaded = true;
            return result;
        }




        private bool m_UseTreeForDataSourceAndField;


        public bool UseTreeForDataSourceAndField
        {
            get { return m_UseTreeForDataSourceAndField; }
            // Saves only when SetPropertyField returns true, so assigning the value the property
            // already holds writes nothing.
            set { if (SetPropertyField(ref m_UseTreeForDataSourceAndField, value)) { SaveIfNeeded(); } }
        }

        private void SaveIfNeeded()
        {
            if (!IsLoaded)
                return;
            LocalJsonStorage.TrySaveObject(mc_PreferenceFile, this);
        }
    }

}
