/*
 * Wraps one entry of the reporting menu, either a report or a view, for binding. Static factories
 * build it from a key/caption pair, a Report plus the menu it belongs to, a ready
 * FullReportConfig, or a favorite item. Only the report factories attach a config. Setting
 * ReportConfig copies its Standard caption into Caption, and Caption in turn raises a change for
 * Label, so bound text follows the config.
 */
using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;

using Unique.CUtil;
using Unique.Meta;
using Unique.Model;
using Unique.Framework.User;
using Unique.Meta.Report;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    public class ReportItemViewModel : SelectedViewModel
    {
        public static ReportItemViewModel NewForView(KeyValuePair<string,string> item)
        {
            ReportItemViewModel returnValue = new ReportItemViewModel();
            returnValue.Key = item.Key;
            returnValue.Caption = item.Value;
            // A view carries no ReportConfig, so ReportModel and Description stay null.
            returnValue.IsReport = false;
            return returnValue;
        }

        public static ReportItemViewModel NewForReport(Report item, ReportMenuViewModel parent)
        {
            ReportItemViewModel returnValue = new ReportItemViewModel();
            returnValue.Key = item.Key;
            returnValue.Caption = item.Caption;
            returnValue.IsReport = true;
            // The caption set above is then replaced by the ReportConfig setter with the new
            // config's Standard caption, whenever that setter records a change.
            returnValue.CreateNewReportConfig(item, parent);
            return returnValue;
        }

        public void CreateNewReportConfig(Report item, ReportMenuViewModel parent)
        {
            // Starts from an empty CustomConfig and takes the parent key and report type from the
            // menu, so parent must not be null here.
            ReportConfig = new FullReportConfig(item, new CustomConfig(), parent.ParentKey, parent.ReportType);
        }

        public static ReportItemViewModel NewForReport(FullReportConfig item)
        {
            ReportItemViewModel returnValue = new ReportItemViewModel();
            returnValue.Key = item.Standard.Key;
            returnValue.Caption = item.Standard.Caption;
            returnValue.IsReport = true;
            returnValue.ReportConfig = item;
            return returnValue;
        }

        public static ReportItemViewModel NewForModel(FavoriteViewModel.FavoriteViewItem item)
        {
            ReportItemViewModel returnValue = new ReportItemViewModel();
            returnValue.Key = item.Key;
            returnValue.Caption = item.Caption;
            // IsReport is copied but no ReportConfig is built, so a favorite report has a null
            // ReportModel and Description until a config is assigned.
            returnValue.IsReport = item.IsReport;
            return returnValue;
        }


        public String Key { get; set; }
        private String m_caption;
        public String Caption
        {
            get { return m_caption; }
            set
            {
                // Label only mirrors Caption, so its change is raised here, and only when
                // SetPropertyField reports that the stored value changed.
                if (SetPropertyField(ref m_caption, value)) OnPropertyChanged(nameof(Label));
            }
        }

        /// <summary>The text the menu buttons show: the caption.</summary>
        public String Label
        {
            get { return Caption; }
        }

        /// <summary>The report's description; a view has none.</summary>
        public String Description
        {
            get { return ReportModel?.ReportDescription; }
        }

        /// <summary>The one-letter mark of the item's kind the menu buttons show: R (report) or V (view).</summary>
        public String ItemTypeCode
        {
            get { return IsReport ? "R" : "V"; }
        }

        public String ItemTypeDescription
        {
            get { return IsReport ? "Report" : "View"; }
        }

        /// <summary>
        /// This is a plain auto-property, so changing it raises no notification and does not
        /// refresh bindings to ItemTypeCode or ItemTypeDescription.
        /// </summary>
        public Boolean IsReport { get; set; }

        private Boolean m_IsActive;
        public Boolean IsActive
        {
            get { return m_IsActive; }
            set { SetPropertyField(ref m_IsActive, value); }
        }

        public Report ReportModel
        {
            get
            {
                return ReportConfig?.Standard;
            }
        }

        private FullReportConfig m_ReportConfig;
        public FullReportConfig ReportConfig
        {
            get
            {
                return m_ReportConfig;
            }
            set
            {
                if (SetPropertyField(ref m_ReportConfig, value))
                {
                    // A null config or a null Standard also sets Caption to null. Description is
                    // raised by hand because it reads through ReportModel.
                    Caption = value?.Standard?.Caption;
                    OnPropertyChanged(nameof(Description));
                }
            }
        }

    }
}
