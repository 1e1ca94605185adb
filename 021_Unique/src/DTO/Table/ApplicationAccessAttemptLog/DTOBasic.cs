/*
 * Maps one ApplicationAccessAttemptLog row, keyed by GUID, to an object. Each of its six
 * properties names its column twice, once per attribute set, and both names must stay equal to the
 * SchemaDef constant. Compare relies on these same six properties.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ApplicationAccessAttemptLog
{
	[Serializable()]
	[TableOrViewAttribute("ApplicationAccessAttemptLog")]
	[TableName("ApplicationAccessAttemptLog")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{ 
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("ApplicationKey")]
		[Unique.Lib.NPoco.Column("ApplicationKey")]
		public string ApplicationKey { get; set; }
		/// <summary>
		/// The property name drops the underscores of the column name Attempt_Date_and_Time, so the
		/// attribute, not the property name, sets the column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Attempt_Date_and_Time")]
		[Unique.Lib.NPoco.Column("Attempt_Date_and_Time")]
		public System.DateTime AttemptDateandTime { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("User_Name")]
		[Unique.Lib.NPoco.Column("User_Name")]
		public string UserName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Location")]
		[Unique.Lib.NPoco.Column("Location")]
		public string Location { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Was_Attempt_Successful")]
		[Unique.Lib.NPoco.Column("Was_Attempt_Successful")]
		public bool WasAttemptSuccessful { get; set; }
		/// <summary>
		/// Shallow copy; all properties are value types or strings, so the copy is independent of
		/// the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	} 
} // namespace 
