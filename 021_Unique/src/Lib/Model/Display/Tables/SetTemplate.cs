/*
 * Holds one SetTemplate row, tying a template name to a required set type and to optional switch,
 * FkmGUID and feature-package identifiers, along with the names used for the set and an add-on in
 * the switch. Its GUID is generated in the constructor because the primary key is not
 * auto-incremented. Every setter records its own column name through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetTemplate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SetTemplate : CairsDBRecord<SetTemplate>
    {
        /// <summary>
        /// Assigning through the setter means a new template starts with "GUID" already marked
        /// modified. Any later assignment to GUID replaces the generated value and marks it again.
        /// </summary>
        public SetTemplate()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        /// <summary>
        /// SetTypeGUID is non-nullable while SwitchGUID, FkmGUID and FeaturePackageGUID are
        /// nullable, so only the set type is always present on a template.
        /// </summary>
        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// Set_Name_In_Switch and Addon_Name_In_Switch are separate strings, and neither is checked
        /// against the other or against SwitchGUID.
        /// </summary>
        private string _Set_Name_In_Switch;
        [Column("Set_Name_In_Switch")]
        public string Set_Name_In_Switch
        {
            get { return _Set_Name_In_Switch; }
            set { _Set_Name_In_Switch = value; MarkColumnModified("Set_Name_In_Switch"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _FkmGUID;
        [Column("FkmGUID")]
        public System.Guid? FkmGUID
        {
            get { return _FkmGUID; }
            set { _FkmGUID = value; MarkColumnModified("FkmGUID"); }
        }

        private System.Guid? _FeaturePackageGUID;
        [Column("FeaturePackageGUID")]
        public System.Guid? FeaturePackageGUID
        {
            get { return _FeaturePackageGUID; }
            set { _FeaturePackageGUID = value; MarkColumnModified("FeaturePackageGUID"); }
        }

        private string _Addon_Name_In_Switch;
        [Column("Addon_Name_In_Switch")]
        public string Addon_Name_In_Switch
        {
            get { return _Addon_Name_In_Switch; }
            set { _Addon_Name_In_Switch = value; MarkColumnModified("Addon_Name_In_Switch"); }
        }
    }
}
