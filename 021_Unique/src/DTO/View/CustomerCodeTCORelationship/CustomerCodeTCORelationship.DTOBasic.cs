/*
 * Maps rows of CustomerCodeTCORelationship with the table and column names written as string
 * literals inside the attributes instead of through SchemaDef constants. Each name therefore
 * appears twice per property, once for the reflection Column and once for the NPoco Column, and
 * both copies must be changed together. Query gets all of its behaviour from
 * CommonQuery<DTOBasic>.
 */
namespace Unique.DTO.View.CustomerCodeTCORelationship
{
using System;

using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;

	[Serializable]
	[TableOrView("CustomerCodeTCORelationship")]
	[TableName("CustomerCodeTCORelationship")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		[Unique.Utilities.DTO.Reflection.Column("TCOGUID"), Unique.Lib.NPoco.Column("TCOGUID")]
		public Guid TCOGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID"), Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public Guid CustomerCodeGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID"), Unique.Lib.NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }
		/// <summary>
		/// The property names drop the underscores that the column names keep. The string inside
		/// each attribute, not the property name, decides which column is used.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Telephone_Control_Officer_Group"), Unique.Lib.NPoco.Column("Telephone_Control_Officer_Group")]
		public string TelephoneControlOfficerGroup { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Email_Address"), Unique.Lib.NPoco.Column("Email_Address")]
		public string EmailAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number"), Unique.Lib.NPoco.Column("Contact_Phone_Number")]
		public string ContactPhoneNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("First_Name"), Unique.Lib.NPoco.Column("First_Name")]
		public string FirstName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Last_Name"), Unique.Lib.NPoco.Column("Last_Name")]
		public string LastName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Rank"), Unique.Lib.NPoco.Column("Rank")]
		public string Rank { get; set; }

		/// <summary>
		/// Makes a shallow copy. The only properties are strings and Guids, so no state is shared
		/// with the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}

	public class Query : CommonQuery<DTOBasic>
	{

	}
}
