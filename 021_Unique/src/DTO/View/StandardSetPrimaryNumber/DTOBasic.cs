using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;


namespace Unique.DTO.View.StandardSetPrimaryNumber
{
    /// <summary>
    /// Row of the StandardSetPrimaryNumber view: one voice set with its primary directory number,
    /// switch, set type and location. Each view name and column name is given twice, once for the
    /// reflection utilities (TableOrView, ColumnAttribute) and once for NPoco (TableName, Column).
    /// Under ExplicitColumns, NPoco maps only properties that carry Column. A new property
    /// therefore needs both column attributes with the same name, or one side will not see it.
    /// [Serializable] needs every field type to be serializable, and the current string, Guid and
    /// nullable value types all are.
    /// </summary>
    [Serializable]
    [TableOrView("StandardSetPrimaryNumber")] //Reflection
    [TableName("StandardSetPrimaryNumber")] //NPoco
    [ExplicitColumns] //NPoco
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// A unique 128-bit number that the application uses to identify each record in the database..  Default Value: newid().
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// The name of the voice set.
        /// </summary>
        [Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }

        /// <summary>
        /// A unique name that defines the set type within the system.
        /// </summary>
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }

        /// <summary>
        /// A unique name that defines a switch within the system.
        /// </summary>
        [Unique.Lib.NPoco.Column("Switch_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
        public string SwitchName { get; set; }

        /// <summary>
        /// A unique 32-digit number that identifies a standard directory record within the system..
        /// </summary>
        [Unique.Lib.NPoco.Column("Standard_Directory_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Number")]
        public string StandardDirectoryNumber { get; set; }

        /// <summary>
        /// The unassigned, available directory numbers listed for the number plan or number plan listing
        /// </summary>
        [Unique.Lib.NPoco.Column("Directory_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        /// <summary>
        /// Specifies the button associated with this 
        /// directory number on the user interface
        /// </summary>
        [Unique.Lib.NPoco.Column("Button_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        public short? ButtonNumber { get; set; }

        /// <summary>
        /// The organization site value to use to display the directory number. For example, A ring down line may have an organization site value equal to the location of the security guard’s office.Example: Main Campus, South Drive. 
        /// </summary>
        [Unique.Lib.NPoco.Column("Site")]
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        public string Site { get; set; }

        /// <summary>
        /// The organization building value to use to display the directory number. For example, a ring down line may have an organization building value equal to the building containing the security guard’s office.
        /// </summary>
        [Unique.Lib.NPoco.Column("Building_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        public string BuildingName { get; set; }

        /// <summary>
        /// The computer network device building to use to display the directory number.  For example, a ring down line may have a computer network device building equal to the building containing the security guard’s office.  Example: Floor 2.
        /// </summary>
        [Unique.Lib.NPoco.Column("Floor")]
        [Unique.Utilities.DTO.Reflection.Column("Floor")]
        public string Floor { get; set; }

        /// <summary>
        /// The computer network device working area value to use to display the directory number. For example, a ring down line may have a computer network device working area value equal to the location of the security guard’s office.
        /// </summary>
        [Unique.Lib.NPoco.Column("Room")]
        [Unique.Utilities.DTO.Reflection.Column("Room")]
        public string Room { get; set; }

        /// <summary>
        /// The physical jack name at the location of this voiceset.  For example 0125-00-00020.
        /// </summary>
        [Unique.Lib.NPoco.Column("Jack")]
        [Unique.Utilities.DTO.Reflection.Column("Jack")]
        public string Jack { get; set; }

        /// <summary>
        /// The computer network device name.
        /// </summary>
        [Unique.Lib.NPoco.Column("Network_Device_Identifier")]
        [Unique.Utilities.DTO.Reflection.Column("Network_Device_Identifier")]
        public string NetworkDeviceIdentifier { get; set; }

        /// <summary>
        /// The computer network device name.
        /// </summary>
        [Unique.Lib.NPoco.Column("Network_Device_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Network_Device_Name")]
        public string NetworkDeviceName { get; set; }

        /// <summary>
        /// The computer network device port number value to use to display the directory number. For example, a ring down line may have a computer network device port number value equal to the port number for a speed dial on the security guard’s phone.
        /// </summary>
        [Unique.Lib.NPoco.Column("Device_Port_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Device_Port_Number")]
        public int? DevicePortNumber { get; set; }

        /// <summary>
        /// The FK to the Organization value for site 
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// The FK to the Organization value for Building
        /// </summary>
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        /// <summary>
        /// The FK to the Switch ID telephone system switch on which the voice set and this button resides.  Default Value: 00000000-0000-0000-0000-000000000000.
        /// </summary>
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// The FK to the Set ID manufacturer’s name and model number of the set.  
        /// </summary>
        [Unique.Lib.NPoco.Column("SetTypeGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
        public Guid SetTypeGUID { get; set; }

        /// <summary>
        /// The FK to the Standard Set Template ID template that has been assigned to a directory number.  A standard set profile describes a directory number. A standard set profile is a preconfigured set behavior that can be applied to a directory number.
        /// </summary>
        [Unique.Lib.NPoco.Column("StandardSetTemplateGUID")]
        [Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateGUID")]
        public Guid? StandardSetTemplateGUID { get; set; }

        /// <summary>
        /// Returns a separate instance that the caller can edit without changing this one.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies only the top level. That is enough here because every
            // property is a string, which is immutable, or a value type, so the two instances
            // share no mutable state. A property of a mutable reference type added later would be
            // shared by the original and the copy.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query type tied to this DTO. It declares no members, so all of its behaviour comes from
    /// CommonQuery.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
