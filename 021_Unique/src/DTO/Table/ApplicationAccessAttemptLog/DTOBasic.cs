using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.ApplicationAccessAttemptLog
{
	/// <summary>
	/// One sign-in attempt row keyed by GUID. Under ExplicitColumns, only properties with column
	/// attributes are mapped.
	/// </summary>
	[Serializable()]
	[TableOrViewAttribute("ApplicationAccessAttemptLog")]
	[TableName("ApplicationAccessAttemptLog")]
    [PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{ 
		[PrimaryKeyAttribute]
		[ColumnAttribute("GUID")]
		[Column("GUID")]
		public System.Guid GUID { get; set; }
		[ColumnAttribute("ApplicationKey")]
		[Column("ApplicationKey")]
		public string ApplicationKey { get; set; }
		[ColumnAttribute("Attempt_Date_and_Time")]
		[Column("Attempt_Date_and_Time")]
		public System.DateTime AttemptDateandTime { get; set; }
		[ColumnAttribute("User_Name")]
		[Column("User_Name")]
		public string UserName { get; set; }
		[ColumnAttribute("Location")]
		[Column("Location")]
		public string Location { get; set; }
		/// <summary>
		/// Declared as a non-nullable bool, so the record cannot hold an unknown outcome.
		/// </summary>
		[ColumnAttribute("Was_Attempt_Successful")]
		[Column("Was_Attempt_Successful")]
		public bool WasAttemptSuccessful { get; set; }
		/// <summary>
		/// Shallow copy, in which all properties are value types or immutable strings.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	} 
} // namespace 
