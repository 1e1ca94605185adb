namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Report Configuration Section
    /// </summary>    
    public static class BillingReportConfigurationSection
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingReportConfigurationSection";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.ReportConfigurationGUID,
            /* 2*/ Field.Position,
            /* 3*/ Field.Element_Type,
            /* 4*/ Field.Element_Data_Field,
            /* 5*/ Field.Text,
            /* 6*/ Field.Text_And_Data_Output_Option,
            /* 7*/ Field.Font_Name,
            /* 8*/ Field.Font_Size,
            /* 9*/ Field.Font_Style,
            /* 10*/ Field.Begin_Include_Date,
            /* 11*/ Field.End_Include_Date,
            /* 12*/ Field.IncludeForBillingCycleGUID
        };
        /// <summary>
        /// Fields name
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// guid
            /// </summary>
            public const string GUID = "GUID";
            /// <summary>
            /// billingreportconfigurationguid
            /// </summary>
            public const string ReportConfigurationGUID = "ReportConfigurationGUID";
            /// <summary>
            /// sectionorder
            /// </summary>
            public const string Position = "Position";
            /// <summary>
            /// elementtype
            /// </summary>
            public const string Element_Type = "Element_Type";
            /// <summary>
            /// elementdatafield
            /// </summary>
            public const string Element_Data_Field = "Element_Data_Field";
            /// <summary>
            /// text
            /// </summary>
            public const string Text = "Text";
            /// <summary>
            /// textanddataoutputoption
            /// </summary>
            public const string Text_And_Data_Output_Option = "Text_And_Data_Output_Option";
            /// <summary>
            /// fontname
            /// </summary>
            public const string Font_Name = "Font_Name";
            /// <summary>
            /// fontsize
            /// </summary>
            public const string Font_Size = "Font_Size";
            /// <summary>
            /// fontstyle
            /// </summary>
            public const string Font_Style = "Font_Style";
            /// <summary>
            /// beginincludedate
            /// </summary>
            public const string Begin_Include_Date = "Begin_Include_Date";
            /// <summary>
            /// endincludedate
            /// </summary>
            public const string End_Include_Date = "End_Include_Date";
            /// <summary>
            /// IncludeForBillingCycleGUID
            /// </summary>
            public const string IncludeForBillingCycleGUID = "IncludeForBillingCycleGUID";
        }
    }
}
