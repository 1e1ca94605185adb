using System;
using System.Linq;

using Unique.Bindable;

namespace Unique.SwitchAPI.Foundation
{
    /// <summary>
    /// This is a summary item.  Summary items are found in Switch.Items, and are loaded from the flatfile/version side.
    /// Instance support on switches should create its own derived object off this interface
    /// to facilitate data
    /// 
    /// Other methods/retrieves can also be called; this is simply the minimum.
    /// </summary>
    public interface ISwitchSummaryItem
    {
        /// <summary>
        /// BuildDisplay link text uses the accessors standard to the product.  You should set this
        /// value in accordance to those standards.
        /// </summary>
        String DisplayLinkText { get; set; }
        /// <summary>
        /// Feature buttons appear blank unless given a button number to show.
        /// </summary>
        Int32? ButtonNumber { get; set; }
        /// <summary>
        /// Label for the feature.
        /// </summary>
        String ButtonType { get; set; }
        /// <summary>
        /// Set to MISSINGONSWITCH if not actually on the switch.  This is used in display to color code
        /// the summary item properly.
        /// </summary>
        String ButtonValue { get; set; }
        /// <summary>
        /// The way to tell which feature/line appearance/etc is which.
        /// </summary>
        Int32 FeatureIndex { get; set; }
        /// <summary>
        /// Set to standard product usage text for display; this is the interface call to it
        /// </summary>
        void SetStandardDisplayLinkText();
        /// <summary>
        /// Hides the delete button
        /// </summary>
        Boolean HasDelete { get; }
        /// <summary>
        /// Gets the actual record to edit
        /// </summary>
        /// <returns></returns>
        IBindingMaster GetDetail();

        /// <summary>
        /// True if this is an existing record we got from the switch; false if we just made
        /// it up on the spot
        /// </summary>
        Boolean IsExistingRecord { get; }




    }



}
