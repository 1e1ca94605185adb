/*
 * Holds one row of the BulkImportProjectCircuitDefault table as a mapped record. Each column is a
 * private field behind a public property. The constructor gives every new instance its own GUID,
 * and each setter stores the value and then passes that column's name to MarkColumnModified from
 * CairsDBRecord. Reading a property has no side effects. Only assignment reaches
 * MarkColumnModified, and that includes the assignment in the constructor. Apart from GUID, the
 * constructor sets nothing, so every other column keeps its type's default until a caller assigns
 * it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only properties carrying a Column attribute are mapped, so a property
    /// added without one is left out of the table mapping. AutoIncrement = false on the key means
    /// the GUID must already be on the object when a row is inserted, which is why the constructor
    /// assigns one. Serializable lets the runtime serialize the private backing fields.
    /// </summary>
    [Serializable]
    [TableName("BulkImportProjectCircuitDefault")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportProjectCircuitDefault : CairsDBRecord<BulkImportProjectCircuitDefault>
    {
        /// <summary>
        /// Runs the GUID setter rather than writing _GUID directly. A freshly built instance has
        /// therefore already passed "GUID" to MarkColumnModified before any caller code runs.
        /// </summary>
        public BulkImportProjectCircuitDefault()
        {
            // Guid.NewGuid gives each new instance its own key. A caller that loads an existing
            // row can assign GUID afterwards, which replaces this value and calls
            // MarkColumnModified with "GUID" again.
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// Every column has the same shape: a private field named after the column with a leading
        /// underscore, and a public property. The property's Column attribute and its
        /// MarkColumnModified argument both repeat the column name as a string literal. Renaming a
        /// column means changing both literals, since neither is derived from the property name.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The value is stored before MarkColumnModified is called, and there is no comparison
            // with the old value. Assigning the same GUID again still makes the call.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, unlike the other GUID columns below, and not set by the constructor. A
        /// caller creating a new row has to assign it, and nothing in this class checks that it
        /// was.
        /// </summary>
        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        /// <summary>
        /// Nullable, so this and the following GUID columns can be left null on a row. The setter
        /// passes null through unchanged and still calls MarkColumnModified.
        /// </summary>
        private System.Guid? _CircuitTypeGUID;
        [Column("CircuitTypeGUID")]
        public System.Guid? CircuitTypeGUID
        {
            get { return _CircuitTypeGUID; }
            set { _CircuitTypeGUID = value; MarkColumnModified("CircuitTypeGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// The column keeps the casing "TCOGuid" rather than "GUID", and both literals in this
        /// property use that spelling as written.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// String columns accept any value, including null or empty text. The setter does no
        /// trimming or length check, so text longer than the database column allows is not caught
        /// here.
        /// </summary>
        private string _Circuit_Description;
        [Column("Circuit_Description")]
        public string Circuit_Description
        {
            get { return _Circuit_Description; }
            set { _Circuit_Description = value; MarkColumnModified("Circuit_Description"); }
        }

        /// <summary>
        /// short? holds -32768 to 32767 or null. A wider integer cannot be assigned to it without
        /// an explicit cast at the caller.
        /// </summary>
        private short? _Default_Needed_Paths;
        [Column("Default_Needed_Paths")]
        public short? Default_Needed_Paths
        {
            get { return _Default_Needed_Paths; }
            set { _Default_Needed_Paths = value; MarkColumnModified("Default_Needed_Paths"); }
        }

        /// <summary>
        /// Kept as text, so nothing here restricts the priority to a fixed set of values or checks
        /// that it is numeric.
        /// </summary>
        private string _Trouble_Restoration_Priority;
        [Column("Trouble_Restoration_Priority")]
        public string Trouble_Restoration_Priority
        {
            get { return _Trouble_Restoration_Priority; }
            set { _Trouble_Restoration_Priority = value; MarkColumnModified("Trouble_Restoration_Priority"); }
        }

        /// <summary>
        /// Kept as text, so "10" and "10 Mbps" are both accepted. Nothing in this class parses or
        /// compares the values.
        /// </summary>
        private string _Bandwidth;
        [Column("Bandwidth")]
        public string Bandwidth
        {
            get { return _Bandwidth; }
            set { _Bandwidth = value; MarkColumnModified("Bandwidth"); }
        }

        /// <summary>
        /// Has three states: true, false, or null when no value was given. Code reading it must
        /// handle null separately from false.
        /// </summary>
        private bool? _Official;
        [Column("Official")]
        public bool? Official
        {
            get { return _Official; }
            set { _Official = value; MarkColumnModified("Official"); }
        }

        /// <summary>
        /// Circuit_Misc_1 through Circuit_Misc_40 are forty string columns with the same shape and
        /// no logic of their own. Adding a forty-first needs a new field, a property with its own
        /// Column attribute, and a matching literal in MarkColumnModified.
        /// </summary>
        private string _Circuit_Misc_1;
        [Column("Circuit_Misc_1")]
        public string Circuit_Misc_1
        {
            get { return _Circuit_Misc_1; }
            set { _Circuit_Misc_1 = value; MarkColumnModified("Circuit_Misc_1"); }
        }

        private string _Circuit_Misc_2;
        [Column("Circuit_Misc_2")]
        public string Circuit_Misc_2
        {
            get { return _Circuit_Misc_2; }
            set { _Circuit_Misc_2 = value; MarkColumnModified("Circuit_Misc_2"); }
        }

        private string _Circuit_Misc_3;
        [Column("Circuit_Misc_3")]
        public string Circuit_Misc_3
        {
            get { return _Circuit_Misc_3; }
            set { _Circuit_Misc_3 = value; MarkColumnModified("Circuit_Misc_3"); }
        }

        private string _Circuit_Misc_4;
        [Column("Circuit_Misc_4")]
        public string Circuit_Misc_4
        {
            get { return _Circuit_Misc_4; }
            set { _Circuit_Misc_4 = value; MarkColumnModified("Circuit_Misc_4"); }
        }

        private string _Circuit_Misc_5;
        [Column("Circuit_Misc_5")]
        public string Circuit_Misc_5
        {
            get { return _Circuit_Misc_5; }
            set { _Circuit_Misc_5 = value; MarkColumnModified("Circuit_Misc_5"); }
        }

        private string _Circuit_Misc_6;
        [Column("Circuit_Misc_6")]
        public string Circuit_Misc_6
        {
            get { return _Circuit_Misc_6; }
            set { _Circuit_Misc_6 = value; MarkColumnModified("Circuit_Misc_6"); }
        }

        private string _Circuit_Misc_7;
        [Column("Circuit_Misc_7")]
        public string Circuit_Misc_7
        {
            get { return _Circuit_Misc_7; }
            set { _Circuit_Misc_7 = value; MarkColumnModified("Circuit_Misc_7"); }
        }

        private string _Circuit_Misc_8;
        [Column("Circuit_Misc_8")]
        public string Circuit_Misc_8
        {
            get { return _Circuit_Misc_8; }
            set { _Circuit_Misc_8 = value; MarkColumnModified("Circuit_Misc_8"); }
        }

        private string _Circuit_Misc_9;
        [Column("Circuit_Misc_9")]
        public string Circuit_Misc_9
        {
            get { return _Circuit_Misc_9; }
            set { _Circuit_Misc_9 = value; MarkColumnModified("Circuit_Misc_9"); }
        }

        private string _Circuit_Misc_10;
        [Column("Circuit_Misc_10")]
        public string Circuit_Misc_10
        {
            get { return _Circuit_Misc_10; }
            set { _Circuit_Misc_10 = value; MarkColumnModified("Circuit_Misc_10"); }
        }

        /// <summary>
        /// The number is the only thing that differs between Misc properties. It has to be the same
        /// in the field name, the Column attribute and the MarkColumnModified literal of that
        /// property.
        /// </summary>
        private string _Circuit_Misc_11;
        [Column("Circuit_Misc_11")]
        public string Circuit_Misc_11
        {
            get { return _Circuit_Misc_11; }
            set { _Circuit_Misc_11 = value; MarkColumnModified("Circuit_Misc_11"); }
        }

        private string _Circuit_Misc_12;
        [Column("Circuit_Misc_12")]
        public string Circuit_Misc_12
        {
            get { return _Circuit_Misc_12; }
            set { _Circuit_Misc_12 = value; MarkColumnModified("Circuit_Misc_12"); }
        }

        private string _Circuit_Misc_13;
        [Column("Circuit_Misc_13")]
        public string Circuit_Misc_13
        {
            get { return _Circuit_Misc_13; }
            set { _Circuit_Misc_13 = value; MarkColumnModified("Circuit_Misc_13"); }
        }

        private string _Circuit_Misc_14;
        [Column("Circuit_Misc_14")]
        public string Circuit_Misc_14
        {
            get { return _Circuit_Misc_14; }
            set { _Circuit_Misc_14 = value; MarkColumnModified("Circuit_Misc_14"); }
        }

        private string _Circuit_Misc_15;
        [Column("Circuit_Misc_15")]
        public string Circuit_Misc_15
        {
            get { return _Circuit_Misc_15; }
            set { _Circuit_Misc_15 = value; MarkColumnModified("Circuit_Misc_15"); }
        }

        private string _Circuit_Misc_16;
        [Column("Circuit_Misc_16")]
        public string Circuit_Misc_16
        {
            get { return _Circuit_Misc_16; }
            set { _Circuit_Misc_16 = value; MarkColumnModified("Circuit_Misc_16"); }
        }

        private string _Circuit_Misc_17;
        [Column("Circuit_Misc_17")]
        public string Circuit_Misc_17
        {
            get { return _Circuit_Misc_17; }
            set { _Circuit_Misc_17 = value; MarkColumnModified("Circuit_Misc_17"); }
        }

        private string _Circuit_Misc_18;
        [Column("Circuit_Misc_18")]
        public string Circuit_Misc_18
        {
            get { return _Circuit_Misc_18; }
            set { _Circuit_Misc_18 = value; MarkColumnModified("Circuit_Misc_18"); }
        }

        private string _Circuit_Misc_19;
        [Column("Circuit_Misc_19")]
        public string Circuit_Misc_19
        {
            get { return _Circuit_Misc_19; }
            set { _Circuit_Misc_19 = value; MarkColumnModified("Circuit_Misc_19"); }
        }

        /// <summary>
        /// Each Misc property is independent, and setting one passes only its own column name to
        /// MarkColumnModified. A row can carry any mix of filled and null Misc values.
        /// </summary>
        private string _Circuit_Misc_20;
        [Column("Circuit_Misc_20")]
        public string Circuit_Misc_20
        {
            get { return _Circuit_Misc_20; }
            set { _Circuit_Misc_20 = value; MarkColumnModified("Circuit_Misc_20"); }
        }

        private string _Circuit_Misc_21;
        [Column("Circuit_Misc_21")]
        public string Circuit_Misc_21
        {
            get { return _Circuit_Misc_21; }
            set { _Circuit_Misc_21 = value; MarkColumnModified("Circuit_Misc_21"); }
        }

        private string _Circuit_Misc_22;
        [Column("Circuit_Misc_22")]
        public string Circuit_Misc_22
        {
            get { return _Circuit_Misc_22; }
            set { _Circuit_Misc_22 = value; MarkColumnModified("Circuit_Misc_22"); }
        }

        private string _Circuit_Misc_23;
        [Column("Circuit_Misc_23")]
        public string Circuit_Misc_23
        {
            get { return _Circuit_Misc_23; }
            set { _Circuit_Misc_23 = value; MarkColumnModified("Circuit_Misc_23"); }
        }

        private string _Circuit_Misc_24;
        [Column("Circuit_Misc_24")]
        public string Circuit_Misc_24
        {
            get { return _Circuit_Misc_24; }
            set { _Circuit_Misc_24 = value; MarkColumnModified("Circuit_Misc_24"); }
        }

        private string _Circuit_Misc_25;
        [Column("Circuit_Misc_25")]
        public string Circuit_Misc_25
        {
            get { return _Circuit_Misc_25; }
            set { _Circuit_Misc_25 = value; MarkColumnModified("Circuit_Misc_25"); }
        }

        private string _Circuit_Misc_26;
        [Column("Circuit_Misc_26")]
        public string Circuit_Misc_26
        {
            get { return _Circuit_Misc_26; }
            set { _Circuit_Misc_26 = value; MarkColumnModified("Circuit_Misc_26"); }
        }

        private string _Circuit_Misc_27;
        [Column("Circuit_Misc_27")]
        public string Circuit_Misc_27
        {
            get { return _Circuit_Misc_27; }
            set { _Circuit_Misc_27 = value; MarkColumnModified("Circuit_Misc_27"); }
        }

        private string _Circuit_Misc_28;
        [Column("Circuit_Misc_28")]
        public string Circuit_Misc_28
        {
            get { return _Circuit_Misc_28; }
            set { _Circuit_Misc_28 = value; MarkColumnModified("Circuit_Misc_28"); }
        }

        private string _Circuit_Misc_29;
        [Column("Circuit_Misc_29")]
        public string Circuit_Misc_29
        {
            get { return _Circuit_Misc_29; }
            set { _Circuit_Misc_29 = value; MarkColumnModified("Circuit_Misc_29"); }
        }

        /// <summary>
        /// Like the others, this setter accepts null, so assigning null reports the column in the
        /// same way as assigning text.
        /// </summary>
        private string _Circuit_Misc_30;
        [Column("Circuit_Misc_30")]
        public string Circuit_Misc_30
        {
            get { return _Circuit_Misc_30; }
            set { _Circuit_Misc_30 = value; MarkColumnModified("Circuit_Misc_30"); }
        }

        private string _Circuit_Misc_31;
        [Column("Circuit_Misc_31")]
        public string Circuit_Misc_31
        {
            get { return _Circuit_Misc_31; }
            set { _Circuit_Misc_31 = value; MarkColumnModified("Circuit_Misc_31"); }
        }

        private string _Circuit_Misc_32;
        [Column("Circuit_Misc_32")]
        public string Circuit_Misc_32
        {
            get { return _Circuit_Misc_32; }
            set { _Circuit_Misc_32 = value; MarkColumnModified("Circuit_Misc_32"); }
        }

        private string _Circuit_Misc_33;
        [Column("Circuit_Misc_33")]
        public string Circuit_Misc_33
        {
            get { return _Circuit_Misc_33; }
            set { _Circuit_Misc_33 = value; MarkColumnModified("Circuit_Misc_33"); }
        }

        private string _Circuit_Misc_34;
        [Column("Circuit_Misc_34")]
        public string Circuit_Misc_34
        {
            get { return _Circuit_Misc_34; }
            set { _Circuit_Misc_34 = value; MarkColumnModified("Circuit_Misc_34"); }
        }

        private string _Circuit_Misc_35;
        [Column("Circuit_Misc_35")]
        public string Circuit_Misc_35
        {
            get { return _Circuit_Misc_35; }
            set { _Circuit_Misc_35 = value; MarkColumnModified("Circuit_Misc_35"); }
        }

        private string _Circuit_Misc_36;
        [Column("Circuit_Misc_36")]
        public string Circuit_Misc_36
        {
            get { return _Circuit_Misc_36; }
            set { _Circuit_Misc_36 = value; MarkColumnModified("Circuit_Misc_36"); }
        }

        private string _Circuit_Misc_37;
        [Column("Circuit_Misc_37")]
        public string Circuit_Misc_37
        {
            get { return _Circuit_Misc_37; }
            set { _Circuit_Misc_37 = value; MarkColumnModified("Circuit_Misc_37"); }
        }

        private string _Circuit_Misc_38;
        [Column("Circuit_Misc_38")]
        public string Circuit_Misc_38
        {
            get { return _Circuit_Misc_38; }
            set { _Circuit_Misc_38 = value; MarkColumnModified("Circuit_Misc_38"); }
        }

        private string _Circuit_Misc_39;
        [Column("Circuit_Misc_39")]
        public string Circuit_Misc_39
        {
            get { return _Circuit_Misc_39; }
            set { _Circuit_Misc_39 = value; MarkColumnModified("Circuit_Misc_39"); }
        }

        /// <summary>
        /// This is the last of the numbered Misc columns. Notes follows as the final free-text
        /// column.
        /// </summary>
        private string _Circuit_Misc_40;
        [Column("Circuit_Misc_40")]
        public string Circuit_Misc_40
        {
            get { return _Circuit_Misc_40; }
            set { _Circuit_Misc_40 = value; MarkColumnModified("Circuit_Misc_40"); }
        }

        /// <summary>
        /// Free text with no limit checked here. Null is accepted and stored as given.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            // MarkColumnModified is called even when the value is null, so clearing Notes is
            // reported the same way as filling it.
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
