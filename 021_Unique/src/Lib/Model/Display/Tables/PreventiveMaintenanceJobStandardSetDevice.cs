/*
 * Maps rows of the PreventiveMaintenanceJobStandardSetDevice table: a job key, names and Guid keys
 * for set type, switch, site and organization, an optional template key, five free-text columns
 * and a row-version stamp. Setters of the Column-mapped properties store the value and pass the
 * column name to MarkColumnModified. VersionStamp is the exception and flags nothing. No
 * PrimaryKey attribute or constructor appears, so GUID is not generated here and keeps its default
 * until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobStandardSetDevice")]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobStandardSetDevice : CairsDBRecord<PreventiveMaintenanceJobStandardSetDevice>
    {
        private System.Guid _PreventiveMaintenanceJobGUID;
        [Column("PreventiveMaintenanceJobGUID")]
        public System.Guid PreventiveMaintenanceJobGUID
        {
            get { return _PreventiveMaintenanceJobGUID; }
            set { _PreventiveMaintenanceJobGUID = value; MarkColumnModified("PreventiveMaintenanceJobGUID"); }
        }

        private string _Set_Type_Name;
        [Column("Set_Type_Name")]
        public string Set_Type_Name
        {
            get { return _Set_Type_Name; }
            set { _Set_Type_Name = value; MarkColumnModified("Set_Type_Name"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The switch is stored both as Switch_Name text and as this SwitchGUID key. Nothing keeps
        /// the two in step when one of them changes.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Nullable, unlike SwitchGUID and SetTypeGUID, so a row may carry no template key. Callers
        /// must check HasValue before reading Value.
        /// </summary>
        private System.Guid? _StandardSetTemplateGUID;
        [Column("StandardSetTemplateGUID")]
        public System.Guid? StandardSetTemplateGUID
        {
            get { return _StandardSetTemplateGUID; }
            set { _StandardSetTemplateGUID = value; MarkColumnModified("StandardSetTemplateGUID"); }
        }

        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// A text identifier held separately from the GUID key; this class does not check it for
        /// uniqueness or format.
        /// </summary>
        private string _Set_Device_Identifier;
        [Column("Set_Device_Identifier")]
        public string Set_Device_Identifier
        {
            get { return _Set_Device_Identifier; }
            set { _Set_Device_Identifier = value; MarkColumnModified("Set_Device_Identifier"); }
        }

        /// <summary>
        /// SiteGUID and OrganizationGUID are nullable, so a device may lack either link. The switch
        /// and set type keys are value types that cannot be null.
        /// </summary>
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

        /// <summary>
        /// First of five free-text columns, Standard_Set_Miscellaneous_1 through
        /// Standard_Set_Miscellaneous_5, each mapped the same way.
        /// </summary>
        private string _Standard_Set_Miscellaneous_1;
        [Column("Standard_Set_Miscellaneous_1")]
        public string Standard_Set_Miscellaneous_1
        {
            get { return _Standard_Set_Miscellaneous_1; }
            set { _Standard_Set_Miscellaneous_1 = value; MarkColumnModified("Standard_Set_Miscellaneous_1"); }
        }

        private string _Standard_Set_Miscellaneous_2;
        [Column("Standard_Set_Miscellaneous_2")]
        public string Standard_Set_Miscellaneous_2
        {
            get { return _Standard_Set_Miscellaneous_2; }
            set { _Standard_Set_Miscellaneous_2 = value; MarkColumnModified("Standard_Set_Miscellaneous_2"); }
        }

        private string _Standard_Set_Miscellaneous_3;
        [Column("Standard_Set_Miscellaneous_3")]
        public string Standard_Set_Miscellaneous_3
        {
            get { return _Standard_Set_Miscellaneous_3; }
            set { _Standard_Set_Miscellaneous_3 = value; MarkColumnModified("Standard_Set_Miscellaneous_3"); }
        }

        private string _Standard_Set_Miscellaneous_4;
        [Column("Standard_Set_Miscellaneous_4")]
        public string Standard_Set_Miscellaneous_4
        {
            get { return _Standard_Set_Miscellaneous_4; }
            set { _Standard_Set_Miscellaneous_4 = value; MarkColumnModified("Standard_Set_Miscellaneous_4"); }
        }

        private string _Standard_Set_Miscellaneous_5;
        [Column("Standard_Set_Miscellaneous_5")]
        public string Standard_Set_Miscellaneous_5
        {
            get { return _Standard_Set_Miscellaneous_5; }
            set { _Standard_Set_Miscellaneous_5 = value; MarkColumnModified("Standard_Set_Miscellaneous_5"); }
        }

        /// <summary>
        /// Mapped through VersionColumn with the RowVersion kind rather than through Column. Its
        /// setter is the only one in this class that skips MarkColumnModified, so assigning a value
        /// does not add it to the modified columns.
        /// </summary>
        private long _VersionStamp;
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
