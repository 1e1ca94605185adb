/*
 * Maps rows of the MultilineHuntGroupManagment view to DTOBasic objects through paired column
 * attributes. Unlike the neighbouring views, it has no SchemaDef or SchemaName, so callers must
 * spell its column names themselves.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.MultilineHuntGroupManagment
{
	/// <summary>
	/// Represents the DTO for the MultilineHuntGroupManagment table.
	/// </summary>
	[Serializable]
    [TableOrView("MultilineHuntGroupManagment")]
  	[Unique.Lib.NPoco.TableName("MultilineHuntGroupManagment")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
  		/// <summary>
  		/// GUID, Position, Button_Number and SiteGUID are non-nullable, so a new instance holds
  		/// Guid.Empty or zero in them until they are set.
  		/// </summary>
  		[Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }  
		[Column("Hunt_Group_Name")]
        [Unique.Lib.NPoco.Column("Hunt_Group_Name")]
		public string HuntGroupName { get; set; }  
		[Column("Position")]
        [Unique.Lib.NPoco.Column("Position")]
		public System.Int32 Position { get; set; }  
		[Column("Number")]
        [Unique.Lib.NPoco.Column("Number")]
		public string Number { get; set; }  
		[Column("Port_Number")]
        [Unique.Lib.NPoco.Column("Port_Number")]
		public string PortNumber { get; set; }  
		/// <summary>
		/// Button_Number is a byte, so on the C# side it is limited to values from 0 through 255.
		/// </summary>
		[Column("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
		public System.Byte ButtonNumber { get; set; }  
		[Column("Set_Device")]
        [Unique.Lib.NPoco.Column("Set_Device")]
		public string SetDevice { get; set; }  
		[Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid SiteGUID { get; set; }  
		[Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
		public string Site { get; set; }  
		[Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid? SwitchGUID { get; set; }  
		[Column("Switch")]
        [Unique.Lib.NPoco.Column("Switch")]
		public string Switch { get; set; }  
		/// <summary>
		/// Manufacturer and Device_Type are nullable bytes and SwitchType is a nullable int; what
		/// each number means is not defined here.
		/// </summary>
		[Column("Manufacturer")]
        [Unique.Lib.NPoco.Column("Manufacturer")]
		public System.Byte? Manufacturer { get; set; }  
		[Column("Device_Type")]
        [Unique.Lib.NPoco.Column("Device_Type")]
		public System.Byte? DeviceType { get; set; }  
		[Column("SwitchType")]
        [Unique.Lib.NPoco.Column("SwitchType")]
		public System.Int32? SwitchType { get; set; }  
                
		/// <summary>
		/// Makes a copy of this DTO instance.
		/// </summary>
		public DTOBasic Copy()
		{
			// The copy is shallow but shares no mutable state, since every property is a string or
			// a value type.
			return MemberwiseClone() as DTOBasic;
		}
    }
}
