/*
 * Maps one ApplicationEventLog row, keyed by GUID, to an object with nine properties. Each
 * property carries a column attribute from both attribute sets, naming the same column that the
 * SchemaDef constant holds. Several property names drop the underscores of their columns, so the
 * attributes alone tie them to the table.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ApplicationEventLog
{
	[Serializable()]
	[TableOrViewAttribute("ApplicationEventLog")]
	[TableName("ApplicationEventLog")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{ 
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		/// <summary>
		/// Maps to Application_Name; the underscore exists only in the column name.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Application_Name")]
		[Unique.Lib.NPoco.Column("Application_Name")]
		public string ApplicationName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Log_Date_and_Time")]
		[Unique.Lib.NPoco.Column("Log_Date_and_Time")]
		public System.DateTime LogDateandTime { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Message")]
		[Unique.Lib.NPoco.Column("Message")]
		public string Message { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Location_Identifier")]
		[Unique.Lib.NPoco.Column("Location_Identifier")]
		public string LocationIdentifier { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Additional_Information")]
		[Unique.Lib.NPoco.Column("Additional_Information")]
		public string AdditionalInformation { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Error_Detail")]
		[Unique.Lib.NPoco.Column("Error_Detail")]
		public string ErrorDetail { get; set; }
		/// <summary>
		/// A byte, so a stored level must fit in 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Log_Level")]
		[Unique.Lib.NPoco.Column("Log_Level")]
		public byte LogLevel { get; set; }
		/// <summary>
		/// Shallow copy; every property is a Guid, DateTime, byte or string, so the copy is
		/// independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	} 
} // namespace 
