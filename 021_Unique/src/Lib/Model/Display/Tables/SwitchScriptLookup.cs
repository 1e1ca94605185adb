/*
 * Maps the SwitchScriptLookup table. Each row pairs an optional SetCategory and SwitchType with a
 * script table name and a related table and field name, plus two nullable bool flags and a
 * nullable RowState byte. Every setter stores its value and passes the matching column name to
 * MarkColumnModified. No PrimaryKey attribute is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchScriptLookup")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptLookup : CairsDBRecord<SwitchScriptLookup>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SetCategory and SwitchType are nullable bytes, so a row may leave either unset. Columns
        /// with these same two names also appear on SwitchScriptMain.
        /// </summary>
        private byte? _SetCategory;
        [Column("SetCategory")]
        public byte? SetCategory
        {
            get { return _SetCategory; }
            set { _SetCategory = value; MarkColumnModified("SetCategory"); }
        }

        private byte? _SwitchType;
        [Column("SwitchType")]
        public byte? SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        /// <summary>
        /// ScriptTable, RelatedCAIRSTable and RelatedCAIRSField hold table and column names as
        /// plain strings, with no check here that they name anything existing.
        /// </summary>
        private string _ScriptTable;
        [Column("ScriptTable")]
        public string ScriptTable
        {
            get { return _ScriptTable; }
            set { _ScriptTable = value; MarkColumnModified("ScriptTable"); }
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

        /// <summary>
        /// Ignore_On_Changes and Needs_Original_Value are bool?, so each has three states, and
        /// callers must decide how to treat null.
        /// </summary>
        private bool? _Ignore_On_Changes;
        [Column("Ignore_On_Changes")]
        public bool? Ignore_On_Changes
        {
            get { return _Ignore_On_Changes; }
            set { _Ignore_On_Changes = value; MarkColumnModified("Ignore_On_Changes"); }
        }

        private byte? _RowState;
        [Column("RowState")]
        public byte? RowState
        {
            get { return _RowState; }
            set { _RowState = value; MarkColumnModified("RowState"); }
        }

        private bool? _Needs_Original_Value;
        [Column("Needs_Original_Value")]
        public bool? Needs_Original_Value
        {
            get { return _Needs_Original_Value; }
            set { _Needs_Original_Value = value; MarkColumnModified("Needs_Original_Value"); }
        }
    }
}
