using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ApplicationEventLog
{
	/// <summary>
	/// One event log row keyed by GUID. Each property carries both ColumnAttribute and Column with
	/// the same name, and the two must stay in step. Under ExplicitColumns, a property without
	/// these attributes is neither read nor written.
	/// </summary>
	[Serializable()]
	[TableOrViewAttribute("ApplicationEventLog")]
	[TableName("ApplicationEventLog")]
    [PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{ 
		[PrimaryKeyAttribute]
		[ColumnAttribute("GUID")]
		[Column("GUID")]
		public System.Guid GUID { get; set; }
		[ColumnAttribute("Application_Name")]
		[Column("Application_Name")]
		public string ApplicationName { get; set; }
		[ColumnAttribute("Log_Date_and_Time")]
		[Column("Log_Date_and_Time")]
		public System.DateTime LogDateandTime { get; set; }
		[ColumnAttribute("Message")]
		[Column("Message")]
		public string Message { get; set; }
		[ColumnAttribute("Description")]
		[Column("Description")]
		public string Description { get; set; }
		[ColumnAttribute("Location_Identifier")]
		[Column("Location_Identifier")]
		public string LocationIdentifier { get; set; }
		[ColumnAttribute("Additional_Information")]
		[Column("Additional_Information")]
		public string AdditionalInformation { get; set; }
		[ColumnAttribute("Error_Detail")]
		[Column("Error_Detail")]
		public string ErrorDetail { get; set; }
		/// <summary>
		/// A byte, so levels range from 0 to 255.
		/// </summary>
		[ColumnAttribute("Log_Level")]
		[Column("Log_Level")]
		public byte LogLevel { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
		/// string, so nothing in the copy can be changed through the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	} 
} // namespace 
