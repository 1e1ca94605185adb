/*
 * Maps StandardSetPrimaryNumber, a flattened row that carries both readable text and the GUIDs of
 * the related site, building, switch, set type and template. The text covers the set identifier,
 * set type name, switch name, directory numbers, location and network device details. Unlike the
 * other tables here, it declares no PrimaryKey attribute and no constructor, so GUID is not filled
 * in automatically. Each setter still stores the value and passes its column name to the inherited
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// There is no PrimaryKey attribute, so this class names no key column for the mapper.
    /// ExplicitColumns still limits mapping to Column-tagged properties.
    /// </summary>
    [Serializable]
    [TableName("StandardSetPrimaryNumber")]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardSetPrimaryNumber : CairsDBRecord<StandardSetPrimaryNumber>
    {
        /// <summary>
        /// With no constructor, GUID starts as Guid.Empty, and a new object keeps that value until
        /// something assigns it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Set_Device_Identifier;
        [Column("Set_Device_Identifier")]
        public string Set_Device_Identifier
        {
            get { return _Set_Device_Identifier; }
            set { _Set_Device_Identifier = value; MarkColumnModified("Set_Device_Identifier"); }
        }

        /// <summary>
        /// Set type and switch are held here by name as well as by GUID further down, and this
        /// class does nothing to keep the names and GUIDs consistent.
        /// </summary>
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

        /// <summary>
        /// The standard and plain directory numbers are separate text columns, so any leading zeros
        /// or symbols are kept as entered.
        /// </summary>
        private string _Standard_Directory_Number;
        [Column("Standard_Directory_Number")]
        public string Standard_Directory_Number
        {
            get { return _Standard_Directory_Number; }
            set { _Standard_Directory_Number = value; MarkColumnModified("Standard_Directory_Number"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// This is a nullable short, so a row can carry no button number, and any value must fit in
        /// -32768 to 32767.
        /// </summary>
        private short? _Button_Number;
        [Column("Button_Number")]
        public short? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// Site, building, floor, room and jack are free text, separate from the SiteGUID and
        /// BuildingGUID links below.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        /// <summary>
        /// The network device is held by identifier and name as text, with no GUID link of its own
        /// in this row.
        /// </summary>
        private string _Network_Device_Identifier;
        [Column("Network_Device_Identifier")]
        public string Network_Device_Identifier
        {
            get { return _Network_Device_Identifier; }
            set { _Network_Device_Identifier = value; MarkColumnModified("Network_Device_Identifier"); }
        }

        private string _Network_Device_Name;
        [Column("Network_Device_Name")]
        public string Network_Device_Name
        {
            get { return _Network_Device_Name; }
            set { _Network_Device_Name = value; MarkColumnModified("Network_Device_Name"); }
        }

        /// <summary>
        /// The port number is nullable, so a row without a network port holds null rather than 0.
        /// </summary>
        private int? _Device_Port_Number;
        [Column("Device_Port_Number")]
        public int? Device_Port_Number
        {
            get { return _Device_Port_Number; }
            set { _Device_Port_Number = value; MarkColumnModified("Device_Port_Number"); }
        }

        /// <summary>
        /// Site and building GUIDs are optional. SwitchGUID and SetTypeGUID below are non-nullable
        /// and read Guid.Empty when unset.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        /// <summary>
        /// The template link is nullable, the same type as StandardSetTemplateGUID on
        /// StandardSetDevice.
        /// </summary>
        private System.Guid? _StandardSetTemplateGUID;
        [Column("StandardSetTemplateGUID")]
        public System.Guid? StandardSetTemplateGUID
        {
            get { return _StandardSetTemplateGUID; }
            set { _StandardSetTemplateGUID = value; MarkColumnModified("StandardSetTemplateGUID"); }
        }
    }
}
