/*
 * Maps a TCOAssociationDetails row onto a DTO and puts a Query type over it, implementing
 * GUIDField beside IDTOBase. Each row carries the GUIDs of a customer code, an account and an
 * organization together with their readable forms: code, number, name and path.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.View.TCOAssociationDetails
{
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(nameof(TCOAssociationDetails))]
	[ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase, GUIDField
	{


		/// <summary>
		/// GUID is the only non-nullable key; CustomerCodeGUID, AccountGUID and OrgGUID are Guid?
		/// and may be null on a row.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerCodeGUID)]
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public System.Guid? CustomerCodeGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountGUID)]
		[Unique.Lib.NPoco.Column("AccountGUID")]
		public System.Guid? AccountGUID { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrgGUID)]
		[Unique.Lib.NPoco.Column("OrgGUID")]
		public System.Guid? OrgGUID { set; get; }

		/// <summary>
		/// This view's column is Telephone_Control_Officer_Group, while TCOOrgAccountView uses
		/// Telephone_Control_Officer_Grp, so the two DTOs do not share column names.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTelephoneControlOfficerGroup)]
		[Unique.Lib.NPoco.Column("Telephone_Control_Officer_Group")]
		public string TelephoneControlOfficerGroup { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJobTitle)]
		[Unique.Lib.NPoco.Column("Job_Title")]
		public string JobTitle { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerCode)]
		[Unique.Lib.NPoco.Column("Customer_Code")]
		public string CustomerCode { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber)]
		[Unique.Lib.NPoco.Column("Account_Number")]
		public string AccountNumber { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName)]
		[Unique.Lib.NPoco.Column("Organization_Name")]
		public string OrganizationName { set; get; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationPath)]
		[Unique.Lib.NPoco.Column("Organization_Path")]
		public string OrganizationPath { set; get; }


		/// <summary>
		/// All properties are Guids, nullable Guids or strings, so the shallow MemberwiseClone
		/// yields a copy whose property changes do not affect the original.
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
