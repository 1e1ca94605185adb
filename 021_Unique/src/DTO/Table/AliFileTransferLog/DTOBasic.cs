using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.AliFileTransferLog
{
	/// <summary>
	/// One transfer log row keyed by the column Guid. Unlike the other records here, it does not
	/// implement GUIDField.
	/// </summary>
	[Serializable()]
	[TableOrViewAttribute("AliFileTransferLog")]
	[TableName("AliFileTransferLog")]
    [PrimaryKey("Guid")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{ 
		[PrimaryKeyAttribute]
		[ColumnAttribute("Guid")]
		[Column("Guid")]
		public System.Guid Guid { get; set; }
		[ColumnAttribute("AliFileTransferGUID")]
		[Column("AliFileTransferGUID")]
		public System.Guid AliFileTransferGUID { get; set; }
		[ColumnAttribute("Date_Time")]
		[Column("Date_Time")]
		public System.DateTime DateTime { get; set; }
		[ColumnAttribute("Log_Type")]
		[Column("Log_Type")]
		public string LogType { get; set; }
		[ColumnAttribute("Messages")]
		[Column("Messages")]
		public string Messages { get; set; }
		/// <summary>
		/// Shallow copy, in which Guids, the DateTime and the strings cannot be changed through the
		/// original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	} 
} // namespace 
