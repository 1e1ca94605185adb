using System;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using DtoReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CALTETIXDevice
{
    /// <summary>
    /// Row of CALTETIXDevice. ExplicitColumns limits NPoco to properties marked NPoco.Column, so every
    /// new field needs a SchemaDef constant plus both Column attributes to be read and written.
    /// </summary>
    [Serializable]
    [DtoReflection.TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { set; get; }                                     // GUID (Primary Key) /*uniqueidentifier(0)*/
        [DtoReflection.Column(SchemaDef.FdSwitchGUID)]
        [NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { set; get; }                               // SwitchGUID  /*uniqueidentifier(0)*/
        /// <summary>
        /// Nullable, so a device may have no CALTETIXSetTypeGUID. NPoco reads a database NULL here as
        /// null, not Guid.Empty.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdCALTETIXSetTypeGUID)]
        [NPoco.Column(SchemaDef.FdCALTETIXSetTypeGUID)]
        public Guid? CALTETIXSetTypeGUID { set; get; }                          // CALTETIXSetTypeGUID  /*uniqueidentifier(0)*/
        [DtoReflection.Column(SchemaDef.FdMACAddress)]
        [NPoco.Column(SchemaDef.FdMACAddress)]
        public string MACAddress { set; get; }                             // MAC_Address  /*nvarchar(128)*/
        [DtoReflection.Column(SchemaDef.FdCALTETIXDeviceName)]
        [NPoco.Column(SchemaDef.FdCALTETIXDeviceName)]
        public string CALTETIXDeviceName { set; get; }                          // CALTETIX_Device_Name  /*nvarchar(128)*/
        [DtoReflection.Column(SchemaDef.FdCALTETIXDeviceType)]
        [NPoco.Column(SchemaDef.FdCALTETIXDeviceType)]
        public int CALTETIXDeviceType { set; get; }                             // CALTETIX_Device_Type  /*int(32)*/
        /// <summary>
        /// Nullable like CALTETIXSetTypeGUID, so a device row may have no CALTETIXLanGUID.
        /// </summary>
        [DtoReflection.Column(SchemaDef.FdCALTETIXLanGUID)]
        [NPoco.Column(SchemaDef.FdCALTETIXLanGUID)]
        public Guid? CALTETIXLanGUID { set; get; }                              // CALTETIXLanGUID  /*uniqueidentifier(0)*/
        [DtoReflection.Column(SchemaDef.FdCALTETIXDeviceConfigured)]
        [NPoco.Column(SchemaDef.FdCALTETIXDeviceConfigured)]
        public bool CALTETIXDeviceConfigured { set; get; }                      // CALTETIX_Device_Configured  /*bit(1)*/
        [DtoReflection.Column(SchemaDef.FdCALTETIXDeviceSoftwareVersion)]
        [NPoco.Column(SchemaDef.FdCALTETIXDeviceSoftwareVersion)]
        public string CALTETIXDeviceSoftwareVersion { set; get; }               // CALTETIX_Device_Software_Version  /*nvarchar(32)*/
        [DtoReflection.Column(SchemaDef.FdCALTETIXDeviceDescription)]
        [NPoco.Column(SchemaDef.FdCALTETIXDeviceDescription)]
        public string CALTETIXDeviceDescription { set; get; }                   // CALTETIX_Device_Description  /*nvarchar(-1)*/

        /// <summary>
        /// Shallow copy. Every field is a value type, a nullable Guid or an immutable string, so
        /// editing the copy never alters the original. Any mutable reference field added later
        /// would be shared.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
