/*
 * Maps one row of the AliFileTransferLog table to an object keyed by Guid. Each property carries a
 * column attribute from two attribute sets, and the column names given there match the SchemaDef
 * constants.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.AliFileTransferLog
{
	[Serializable()]
	[TableOrViewAttribute("AliFileTransferLog")]
	[TableName("AliFileTransferLog")]
    [Unique.Lib.NPoco.PrimaryKey("Guid")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{ 
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("Guid")]
		[Unique.Lib.NPoco.Column("Guid")]
		public System.Guid Guid { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("AliFileTransferGUID")]
		[Unique.Lib.NPoco.Column("AliFileTransferGUID")]
		public System.Guid AliFileTransferGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Date_Time")]
		[Unique.Lib.NPoco.Column("Date_Time")]
		public System.DateTime DateTime { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Log_Type")]
		[Unique.Lib.NPoco.Column("Log_Type")]
		public string LogType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Messages")]
		[Unique.Lib.NPoco.Column("Messages")]
		public string Messages { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy; every property is a Guid, DateTime or string, and
		/// strings are immutable, so the copy shares no data that can change.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	} 
} // namespace 
