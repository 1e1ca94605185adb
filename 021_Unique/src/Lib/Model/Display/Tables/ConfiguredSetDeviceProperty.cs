/*
 * Maps one row of the ConfiguredSetDeviceProperties table onto an object with one private backing
 * field and one public property per column. Each setter stores the value and then calls
 * MarkColumnModified with the column's name, so the inherited record base is told about every
 * column a caller assigns; getters only return the field. Nothing else runs here: there is no
 * validation, no rule between fields and no required order of calls, so any mix of values can be
 * set. Value-type columns declared nullable may hold no value, while the non-nullable ones always
 * carry one.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// TableName binds the class to that table, and under ExplicitColumns only members tagged with
    /// Column are mapped, so a property added without that attribute is neither read nor written.
    /// Serializable marks the type for runtime serialization, which works on the private fields
    /// rather than on these properties.
    /// </summary>
    [Serializable]
    [TableName("ConfiguredSetDeviceProperties")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetDeviceProperty : CairsDBRecord<ConfiguredSetDeviceProperty>
    {
        /// <summary>
        /// Fields in this class are written only inside their setters; assigning a field directly
        /// stores the value without calling MarkColumnModified, so that change is not reported.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// The Column name and the string passed to MarkColumnModified are separate literals that
        /// match in every property; renaming a column means changing both, or the setter reports a
        /// name that differs from the mapped column.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No equality check comes before the call, so assigning the value a property already
            // holds still reports the column; setting GUID to its current value passes "GUID" to
            // MarkColumnModified all the same.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SiteGUID, like GUID and Primary_Number, is a non-nullable Guid, so it can never be null;
        /// if never assigned it keeps the Guid type's default.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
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
        /// The property, its Column attribute and the setter's string all use the spelling TCOGuid,
        /// unlike the "GUID" ending of the other columns, so all three must stay in step if it
        /// changes.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// Primary_Number_Button is a nullable int while Primary_Number is a non-nullable Guid;
        /// they are independent columns and no code here keeps them consistent with each other.
        /// </summary>
        private int? _Primary_Number_Button;
        [Column("Primary_Number_Button")]
        public int? Primary_Number_Button
        {
            get { return _Primary_Number_Button; }
            set { _Primary_Number_Button = value; MarkColumnModified("Primary_Number_Button"); }
        }

        private System.Guid? _SetTemplateGUID;
        [Column("SetTemplateGUID")]
        public System.Guid? SetTemplateGUID
        {
            get { return _SetTemplateGUID; }
            set { _SetTemplateGUID = value; MarkColumnModified("SetTemplateGUID"); }
        }

        private System.Guid? _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid? SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// String columns can be null or empty, and the setter stores whatever arrives with no
        /// trimming or length check.
        /// </summary>
        private string _Set_Name_In_Switch;
        [Column("Set_Name_In_Switch")]
        public string Set_Name_In_Switch
        {
            get { return _Set_Name_In_Switch; }
            set { _Set_Name_In_Switch = value; MarkColumnModified("Set_Name_In_Switch"); }
        }

        private System.Guid? _FeatureKeyMapGUID;
        [Column("FeatureKeyMapGUID")]
        public System.Guid? FeatureKeyMapGUID
        {
            get { return _FeatureKeyMapGUID; }
            set { _FeatureKeyMapGUID = value; MarkColumnModified("FeatureKeyMapGUID"); }
        }

        private System.Guid _Primary_Number;
        [Column("Primary_Number")]
        public System.Guid Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }

        private System.Guid? _PortGUID;
        [Column("PortGUID")]
        public System.Guid? PortGUID
        {
            get { return _PortGUID; }
            set { _PortGUID = value; MarkColumnModified("PortGUID"); }
        }

        private string _Set_Device_Identifier;
        [Column("Set_Device_Identifier")]
        public string Set_Device_Identifier
        {
            get { return _Set_Device_Identifier; }
            set { _Set_Device_Identifier = value; MarkColumnModified("Set_Device_Identifier"); }
        }

        private string _PortDescription;
        [Column("PortDescription")]
        public string PortDescription
        {
            get { return _PortDescription; }
            set { _PortDescription = value; MarkColumnModified("PortDescription"); }
        }

        /// <summary>
        /// The setter keeps the array reference it receives rather than a copy, so the caller and
        /// this record share one buffer.
        /// </summary>
        private byte[] _PendingScripts;
        [Column("PendingScripts")]
        public byte[] PendingScripts
        {
            get { return _PendingScripts; }
            // Changing bytes inside the array, for example PendingScripts[0] = 1, never calls this
            // setter, so the column is not reported; assigning the array again is what triggers
            // MarkColumnModified.
            set { _PendingScripts = value; MarkColumnModified("PendingScripts"); }
        }

        /// <summary>
        /// Held as a string, not a number, so comparing two priorities compares text: ordinally
        /// "10" comes before "9".
        /// </summary>
        private string _Trouble_Restoration_Priority;
        [Column("Trouble_Restoration_Priority")]
        public string Trouble_Restoration_Priority
        {
            get { return _Trouble_Restoration_Priority; }
            set { _Trouble_Restoration_Priority = value; MarkColumnModified("Trouble_Restoration_Priority"); }
        }

        /// <summary>
        /// IP_Address and MAC_Address are plain strings with no parsing or format check, so any
        /// text, including null, is accepted and reported as modified.
        /// </summary>
        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        /// <summary>
        /// The twenty Set_Misc columns, numbered 1 through 20, repeat the same pattern; each setter
        /// reports its own numbered name, so adding one by copying a block means updating the
        /// field, the Column name and the setter string together.
        /// </summary>
        private string _Set_Misc_1;
        [Column("Set_Misc_1")]
        public string Set_Misc_1
        {
            get { return _Set_Misc_1; }
            set { _Set_Misc_1 = value; MarkColumnModified("Set_Misc_1"); }
        }

        private string _Set_Misc_2;
        [Column("Set_Misc_2")]
        public string Set_Misc_2
        {
            get { return _Set_Misc_2; }
            set { _Set_Misc_2 = value; MarkColumnModified("Set_Misc_2"); }
        }

        private string _Set_Misc_3;
        [Column("Set_Misc_3")]
        public string Set_Misc_3
        {
            get { return _Set_Misc_3; }
            set { _Set_Misc_3 = value; MarkColumnModified("Set_Misc_3"); }
        }

        private string _Set_Misc_4;
        [Column("Set_Misc_4")]
        public string Set_Misc_4
        {
            get { return _Set_Misc_4; }
            set { _Set_Misc_4 = value; MarkColumnModified("Set_Misc_4"); }
        }

        private string _Set_Misc_5;
        [Column("Set_Misc_5")]
        public string Set_Misc_5
        {
            get { return _Set_Misc_5; }
            set { _Set_Misc_5 = value; MarkColumnModified("Set_Misc_5"); }
        }

        private string _Set_Misc_6;
        [Column("Set_Misc_6")]
        public string Set_Misc_6
        {
            get { return _Set_Misc_6; }
            set { _Set_Misc_6 = value; MarkColumnModified("Set_Misc_6"); }
        }

        private string _Set_Misc_7;
        [Column("Set_Misc_7")]
        public string Set_Misc_7
        {
            get { return _Set_Misc_7; }
            set { _Set_Misc_7 = value; MarkColumnModified("Set_Misc_7"); }
        }

        private string _Set_Misc_8;
        [Column("Set_Misc_8")]
        public string Set_Misc_8
        {
            get { return _Set_Misc_8; }
            set { _Set_Misc_8 = value; MarkColumnModified("Set_Misc_8"); }
        }

        private string _Set_Misc_9;
        [Column("Set_Misc_9")]
        public string Set_Misc_9
        {
            get { return _Set_Misc_9; }
            set { _Set_Misc_9 = value; MarkColumnModified("Set_Misc_9"); }
        }

        private string _Set_Misc_10;
        [Column("Set_Misc_10")]
        public string Set_Misc_10
        {
            get { return _Set_Misc_10; }
            set { _Set_Misc_10 = value; MarkColumnModified("Set_Misc_10"); }
        }

        private string _Set_Misc_11;
        [Column("Set_Misc_11")]
        public string Set_Misc_11
        {
            get { return _Set_Misc_11; }
            set { _Set_Misc_11 = value; MarkColumnModified("Set_Misc_11"); }
        }

        private string _Set_Misc_12;
        [Column("Set_Misc_12")]
        public string Set_Misc_12
        {
            get { return _Set_Misc_12; }
            set { _Set_Misc_12 = value; MarkColumnModified("Set_Misc_12"); }
        }

        private string _Set_Misc_13;
        [Column("Set_Misc_13")]
        public string Set_Misc_13
        {
            get { return _Set_Misc_13; }
            set { _Set_Misc_13 = value; MarkColumnModified("Set_Misc_13"); }
        }

        private string _Set_Misc_14;
        [Column("Set_Misc_14")]
        public string Set_Misc_14
        {
            get { return _Set_Misc_14; }
            set { _Set_Misc_14 = value; MarkColumnModified("Set_Misc_14"); }
        }

        private string _Set_Misc_15;
        [Column("Set_Misc_15")]
        public string Set_Misc_15
        {
            get { return _Set_Misc_15; }
            set { _Set_Misc_15 = value; MarkColumnModified("Set_Misc_15"); }
        }

        private string _Set_Misc_16;
        [Column("Set_Misc_16")]
        public string Set_Misc_16
        {
            get { return _Set_Misc_16; }
            set { _Set_Misc_16 = value; MarkColumnModified("Set_Misc_16"); }
        }

        private string _Set_Misc_17;
        [Column("Set_Misc_17")]
        public string Set_Misc_17
        {
            get { return _Set_Misc_17; }
            set { _Set_Misc_17 = value; MarkColumnModified("Set_Misc_17"); }
        }

        private string _Set_Misc_18;
        [Column("Set_Misc_18")]
        public string Set_Misc_18
        {
            get { return _Set_Misc_18; }
            set { _Set_Misc_18 = value; MarkColumnModified("Set_Misc_18"); }
        }

        private string _Set_Misc_19;
        [Column("Set_Misc_19")]
        public string Set_Misc_19
        {
            get { return _Set_Misc_19; }
            set { _Set_Misc_19 = value; MarkColumnModified("Set_Misc_19"); }
        }

        private string _Set_Misc_20;
        [Column("Set_Misc_20")]
        public string Set_Misc_20
        {
            get { return _Set_Misc_20; }
            set { _Set_Misc_20 = value; MarkColumnModified("Set_Misc_20"); }
        }

        /// <summary>
        /// A nullable bool has three states, so a test such as Hybrid_Digital == true treats null
        /// like false, while reading Hybrid_Digital.Value throws InvalidOperationException when it
        /// is null.
        /// </summary>
        private bool? _Hybrid_Digital;
        [Column("Hybrid_Digital")]
        public bool? Hybrid_Digital
        {
            get { return _Hybrid_Digital; }
            set { _Hybrid_Digital = value; MarkColumnModified("Hybrid_Digital"); }
        }

        private string _Coverage_Path_1;
        [Column("Coverage_Path_1")]
        public string Coverage_Path_1
        {
            get { return _Coverage_Path_1; }
            set { _Coverage_Path_1 = value; MarkColumnModified("Coverage_Path_1"); }
        }

        private string _Coverage_Path_2;
        [Column("Coverage_Path_2")]
        public string Coverage_Path_2
        {
            get { return _Coverage_Path_2; }
            set { _Coverage_Path_2 = value; MarkColumnModified("Coverage_Path_2"); }
        }

        /// <summary>
        /// Like the other nullable Guid columns, assigning null here is stored and reported as an
        /// ordinary change.
        /// </summary>
        private System.Guid? _EmergencyResponseLocationGUID;
        [Column("EmergencyResponseLocationGUID")]
        public System.Guid? EmergencyResponseLocationGUID
        {
            get { return _EmergencyResponseLocationGUID; }
            set { _EmergencyResponseLocationGUID = value; MarkColumnModified("EmergencyResponseLocationGUID"); }
        }
    }
}
