/*
 * Computes the row heights of three collapsible groups of the reporting menu (favorites, reports
 * and default views) for a WPF grid. Each group has a Visibility and a Collapsed flag, and
 * changing either one re-runs that group's resolver. The resolver stores a new GridLength from
 * ResolveHeight and notifies bindings. The constructor resolves all three heights once, so
 * bindings have values before any flag is set.
 */
using System;
using System.Windows;

using Unique.Bindable;
using Unique.Model;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    public class ReportStateViewModel : BasePropertyManager
    {
        public ReportStateViewModel(ReportMenuViewModel p_parent)
        {
            Parent = p_parent;
            // The backing fields start at their defaults, Visibility.Visible and not collapsed, so
            // each height starts as a star share: 1* for favorites and default views, and 3* for
            // reports.
            SetInitialValues();
        }

        private void SetInitialValues()
        {
            ResolveGlobalDefaultViewHeight();
            ResolveGlobalFavoriteHeight();
            ResolveGlobalReportHeight();
        }

        private ReportMenuViewModel Parent
        {
            get;
            set;
        }

        #region GlobalFavorite

        private Visibility m_GlobalFavoriteVisibility;
        public Visibility GlobalFavoriteVisibility
        {
            get
            {
                return m_GlobalFavoriteVisibility;
            }
            set
            {
                // The height is recomputed only when SetPropertyField reports that the visibility
                // actually changed.
                if (SetPropertyField(ref m_GlobalFavoriteVisibility, value))
                {
                    ResolveGlobalFavoriteHeight();
                }
            }
        }

        private Boolean m_GlobalFavoriteCollapsed;
        public Boolean GlobalFavoriteCollapsed
        {
            get
            {
                return m_GlobalFavoriteCollapsed;
            }
            set
            {
                if (SetPropertyField(ref m_GlobalFavoriteCollapsed, value))
                {
                    ResolveGlobalFavoriteHeight();
                }
            }
        }

        private void ResolveGlobalFavoriteHeight()
        {
            GlobalFavoriteHeight = ResolveHeight(GlobalFavoriteCollapsed, GlobalFavoriteVisibility);
        }

        private GridLength m_GlobalFavoriteHeight;
        public GridLength GlobalFavoriteHeight
        {
            get
            {
                return m_GlobalFavoriteHeight;
            }
            set
            {
                // The public setter lets a binding write this value, but the next visibility or
                // collapse change for this group overwrites it.
                SetPropertyField(ref m_GlobalFavoriteHeight, value);
            }
        }

        #endregion

        #region GlobalReport
        
        private Visibility m_GlobalReportVisibility;
        public Visibility GlobalReportVisibility
        {
            get
            {
                return m_GlobalReportVisibility;
            }
            set
            {
                if (SetPropertyField(ref m_GlobalReportVisibility, value))
                {
                    ResolveGlobalReportHeight();
                }
            }
        }

        private Boolean m_GlobalReportCollapsed;
        public Boolean GlobalReportCollapsed
        {
            get
            {
                return m_GlobalReportCollapsed;
            }
            set
            {
                if (SetPropertyField(ref m_GlobalReportCollapsed, value))
                {
                    ResolveGlobalReportHeight();
                }
            }
        }

        private void ResolveGlobalReportHeight()
        {
            // Multiplier 3 gives the report group 3* where the other groups get 1*. If all three
            // are star rows of one grid and all are expanded, reports take 3 of the 5 parts.
            GlobalReportHeight = ResolveHeight(GlobalReportCollapsed, GlobalReportVisibility, 3);
        }

        private GridLength m_GlobalReportHeight;
        public GridLength GlobalReportHeight
        {
            get
            {
                return m_GlobalReportHeight;
            }
            set
            {
                SetPropertyField(ref m_GlobalReportHeight, value);
            }
        }

        #endregion
        #region GlobalDefaultView

        private Visibility m_GlobalDefaultViewVisibility;
        public Visibility GlobalDefaultViewVisibility
        {
            get
            {
                return m_GlobalDefaultViewVisibility;
            }
            set
            {
                if (SetPropertyField(ref m_GlobalDefaultViewVisibility, value))
                {
                    ResolveGlobalDefaultViewHeight();
                }
            }
        }

        private Boolean m_GlobalDefaultViewCollapsed;
        public Boolean GlobalDefaultViewCollapsed
        {
            get
            {
                return m_GlobalDefaultViewCollapsed;
            }
            set
            {
                if (SetPropertyField(ref m_GlobalDefaultViewCollapsed, value))
                {
                    ResolveGlobalDefaultViewHeight();
                }
            }
        }

        private void ResolveGlobalDefaultViewHeight()
        {
            GlobalDefaultViewHeight = ResolveHeight(GlobalDefaultViewCollapsed, GlobalDefaultViewVisibility);
        }

        private GridLength m_GlobalDefaultViewHeight;
        public GridLength GlobalDefaultViewHeight
        {
            get
            {
                return m_GlobalDefaultViewHeight;
            }
            set
            {
                SetPropertyField(ref m_GlobalDefaultViewHeight, value);
            }
        }

        #endregion

        /// <summary>
        /// Collapsed wins over visibility, so a collapsed group sizes to its content (Auto) even
        /// when visible. A visible, expanded group takes multiplier star units of the leftover
        /// space. Hidden or Collapsed visibility falls back to Auto, so the row shrinks to its
        /// content instead of reserving a share.
        /// </summary>
        private GridLength ResolveHeight(Boolean isCollapsed, Visibility groupVisibility, Double multiplier = 1)
        {
            if (isCollapsed)
            {
                return GridLength.Auto;
            }
            else if (groupVisibility == Visibility.Visible)
            {
                return new GridLength(multiplier, GridUnitType.Star);
            }
            else
            {
                return GridLength.Auto;
            }
        }
    }
}
