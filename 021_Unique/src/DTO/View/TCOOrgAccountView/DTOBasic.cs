/*
 * Maps a row of the TCOOrgAccountView view onto a DTO and puts a Query type over it. The view and
 * each column are named by string literals written in the attributes themselves, twice per
 * property, so the two copies must be kept equal.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.View.TCOOrgAccountView
{
	/// <summary>
	/// TableOrView takes a literal here that matches what nameof yields for the namespace in
	/// TableName.
	/// </summary>
	[TableOrView("TCOOrgAccountView")]
	[TableName(nameof(TCOOrgAccountView))]
	[ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase
	{


		[Unique.Utilities.DTO.Reflection.Column("Telephone_Control_Officer_Grp")]
		[Unique.Lib.NPoco.Column("Telephone_Control_Officer_Grp")]
		public string TelephoneControlOfficerGrp { set; get; }

		[Unique.Utilities.DTO.Reflection.Column("JobTitle")]
		[Unique.Lib.NPoco.Column("JobTitle")]
		public string JobTitle { set; get; }

		[Unique.Utilities.DTO.Reflection.Column("AccountNumber")]
		[Unique.Lib.NPoco.Column("AccountNumber")]
		public string AccountNumber { set; get; }

		[Unique.Utilities.DTO.Reflection.Column("OrgName")]
		[Unique.Lib.NPoco.Column("OrgName")]
		public string OrgName { set; get; }

		[Unique.Utilities.DTO.Reflection.Column("OrgAbbreviation")]
		[Unique.Lib.NPoco.Column("OrgAbbreviation")]
		public string OrgAbbreviation { set; get; }

		[Unique.Utilities.DTO.Reflection.Column("OrgCode")]
		[Unique.Lib.NPoco.Column("OrgCode")]
		public string OrgCode { set; get; }

		/// <summary>
		/// AcctGuid is a non-nullable Guid, while every other property is a string.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("AcctGuid")]
		[Unique.Lib.NPoco.Column("AcctGuid")]
		public Guid AcctGuid { set; get; }


		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}


	public class Query : CommonQuery<DTOBasic>
	{
	}
}
