using System;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using DtoReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CALTETIXLan
{
    /// <summary>
    /// Row of the CALTETIXLan table. ExplicitColumns makes NPoco map only properties that carry
    /// NPoco.Column, so a new property needs a SchemaDef constant and both Column attributes.
    /// </summary>
    [Serializable]
    [DtoReflection.TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
    {
        /// <summary>
        /// Both attribute sets take their names from SchemaDef, so renaming a column there updates
        /// reflection and NPoco mapping together.
        /// </summary>
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { set; get; }                                     // GUID (Primary Key) /*uniqueidentifier(0)*/
        [DtoReflection.Column(SchemaDef.FdSwitchGUID)]
        [NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { set; get; }                               // SwitchGUID  /*uniqueidentifier(0)*/
        [DtoReflection.Column(SchemaDef.FdNECLANName)]
        [NPoco.Column(SchemaDef.FdNECLANName)]
        public string NECLANName { set; get; }                             // CALTETIX_LAN_Name  /*nvarchar(128)*/
        [DtoReflection.Column(SchemaDef.FdNECLANIsDefault)]
        [NPoco.Column(SchemaDef.FdNECLANIsDefault)]
        public bool NECLANIsDefault { set; get; }                          // CALTETIX_LAN_Is_Default  /*bit(1)*/
        [DtoReflection.Column(SchemaDef.FdNECLANPSTNFailover)]
        [NPoco.Column(SchemaDef.FdNECLANPSTNFailover)]
        public bool NECLANPSTNFailover { set; get; }                       // CALTETIX_LAN_PSTN_Failover  /*bit(1)*/
        [DtoReflection.Column(SchemaDef.FdNECLANInterLANCalls)]
        [NPoco.Column(SchemaDef.FdNECLANInterLANCalls)]
        public bool NECLANInterLANCalls { set; get; }                      // CALTETIX_LAN_Inter_LAN_Calls  /*bit(1)*/
        [DtoReflection.Column(SchemaDef.FdNECLANPublic)]
        [NPoco.Column(SchemaDef.FdNECLANPublic)]
        public bool NECLANPublic { set; get; }                             // CALTETIX_LAN_Public  /*bit(1)*/

        /// <summary>
        /// Shallow copy. Every field is a value type or an immutable string, so changing the copy
        /// leaves the original untouched. A mutable reference field added later would be shared.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
