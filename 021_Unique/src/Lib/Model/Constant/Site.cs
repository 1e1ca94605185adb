/*
 * Names the site table and its seventeen columns, covering the parent link and level, code, name
 * and description, two person GUIDs, portal visibility, call pricing and billing settings, and the
 * Rax and Cxgrp columns.
 */
namespace Unique.Lib.Model.Constant; 

public static class Site {
    #region Constants

    public const string TableName = "Site";

    public static class Field {
        public const string GUID = "GUID";
        public const string ParentGUID = "ParentGUID";
        public const string Site_Level = "Site_Level";
        public const string Site_Code = "Site_Code";
        /// <summary>
        /// The member has a leading underscore, but its value is "Site", the same text as
        /// TableName.
        /// </summary>
        public const string _Site = "Site";
        public const string ResourceManagerGUID = "ResourceManagerGUID";
        public const string Site_Description = "Site_Description";
        public const string CommandingOfficerGUID = "CommandingOfficerGUID";
        public const string Hide_Site_In_Portal = "Hide_Site_In_Portal";
        /// <summary>
        /// The columns from Call_Pricing_Group to Cxgrp appear in Fields in exactly this order.
        /// </summary>
        public const string Call_Pricing_Group = "Call_Pricing_Group";
        public const string Site_911_Prefix = "Site_911_Prefix";
        public const string Unit_Value = "Unit_Value";
        public const string Billing_Interval = "Billing_Interval";
        public const string Round_First_Period = "Round_First_Period";
        public const string Round_to_Next_Period = "Round_to_Next_Period";
        public const string Rax = "Rax";
        public const string Cxgrp = "Cxgrp";
    }

    /// <summary>
    /// Seventeen entries; Fields[4] is "Site", taken from Field._Site, and Fields[16] is "Cxgrp".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.ParentGUID,
        Field.Site_Level,
        Field.Site_Code,
        Field._Site,
        Field.ResourceManagerGUID,
        Field.Site_Description,
        Field.CommandingOfficerGUID,
        Field.Hide_Site_In_Portal,
        Field.Call_Pricing_Group,
        Field.Site_911_Prefix,
        Field.Unit_Value,
        Field.Billing_Interval,
        Field.Round_First_Period,
        Field.Round_to_Next_Period,
        Field.Rax,
        Field.Cxgrp
    };

    #endregion
}
