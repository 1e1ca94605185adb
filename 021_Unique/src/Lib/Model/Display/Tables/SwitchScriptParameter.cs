/*
 * Maps the SwitchScriptParameter table. Each row describes one parameter of a script: its sort
 * position, whether it is optional or by reference, a default value, a data type as text, a
 * related table and field, a display name and help. The composite key of Parameter_Name and
 * ScriptGUID means a parameter name is unique only within one script. Setters mark their column
 * through MarkColumnModified, and no constructor sets either key part.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key list is one comma-separated string whose names must match the Column attributes
    /// below. With AutoIncrement false, callers supply both parts.
    /// </summary>
    [Serializable]
    [TableName("SwitchScriptParameter")]
    [PrimaryKey("Parameter_Name,ScriptGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptParameter : CairsDBRecord<SwitchScriptParameter>
    {
        private System.Guid _ScriptGUID;
        [Column("ScriptGUID")]
        public System.Guid ScriptGUID
        {
            get { return _ScriptGUID; }
            set { _ScriptGUID = value; MarkColumnModified("ScriptGUID"); }
        }

        private string _Parameter_Name;
        [Column("Parameter_Name")]
        public string Parameter_Name
        {
            get { return _Parameter_Name; }
            set { _Parameter_Name = value; MarkColumnModified("Parameter_Name"); }
        }

        /// <summary>
        /// SortPosition is not part of the declared key, so the key itself does not stop two
        /// parameters of one script from sharing a position. The workflow field tables key on a
        /// Script_Parameter_SortPosition int.
        /// </summary>
        private int _SortPosition;
        [Column("SortPosition")]
        public int SortPosition
        {
            get { return _SortPosition; }
            set { _SortPosition = value; MarkColumnModified("SortPosition"); }
        }

        /// <summary>
        /// IsOptional and IsByRef are non-nullable and start as false on a new instance, while
        /// Ignore_On_Change and Needs_Original_Value are bool? and may be null.
        /// </summary>
        private bool _IsOptional;
        [Column("IsOptional")]
        public bool IsOptional
        {
            get { return _IsOptional; }
            set { _IsOptional = value; MarkColumnModified("IsOptional"); }
        }

        private bool _IsByRef;
        [Column("IsByRef")]
        public bool IsByRef
        {
            get { return _IsByRef; }
            set { _IsByRef = value; MarkColumnModified("IsByRef"); }
        }

        private bool? _Ignore_On_Change;
        [Column("Ignore_On_Change")]
        public bool? Ignore_On_Change
        {
            get { return _Ignore_On_Change; }
            set { _Ignore_On_Change = value; MarkColumnModified("Ignore_On_Change"); }
        }

        /// <summary>
        /// DefaultValue and Data_Type are both text, so the default is stored as a string whatever
        /// type Data_Type names.
        /// </summary>
        private string _DefaultValue;
        [Column("DefaultValue")]
        public string DefaultValue
        {
            get { return _DefaultValue; }
            set { _DefaultValue = value; MarkColumnModified("DefaultValue"); }
        }

        private string _Data_Type;
        [Column("Data_Type")]
        public string Data_Type
        {
            get { return _Data_Type; }
            set { _Data_Type = value; MarkColumnModified("Data_Type"); }
        }

        private string _RelatedCAIRSTable;
        [Column("RelatedCAIRSTable")]
        public string RelatedCAIRSTable
        {
            get { return _RelatedCAIRSTable; }
            set { _RelatedCAIRSTable = value; MarkColumnModified("RelatedCAIRSTable"); }
        }

        private string _RelatedCAIRSField;
        [Column("RelatedCAIRSField")]
        public string RelatedCAIRSField
        {
            get { return _RelatedCAIRSField; }
            set { _RelatedCAIRSField = value; MarkColumnModified("RelatedCAIRSField"); }
        }

        private bool? _Needs_Original_Value;
        [Column("Needs_Original_Value")]
        public bool? Needs_Original_Value
        {
            get { return _Needs_Original_Value; }
            set { _Needs_Original_Value = value; MarkColumnModified("Needs_Original_Value"); }
        }

        private string _Parameter_Display_Name;
        [Column("Parameter_Display_Name")]
        public string Parameter_Display_Name
        {
            get { return _Parameter_Display_Name; }
            set { _Parameter_Display_Name = value; MarkColumnModified("Parameter_Display_Name"); }
        }

        private string _Parameter_Help;
        [Column("Parameter_Help")]
        public string Parameter_Help
        {
            get { return _Parameter_Help; }
            set { _Parameter_Help = value; MarkColumnModified("Parameter_Help"); }
        }
    }
}
