/*
 * Defines DTOBasic for rows of CiscoExtensionMobilityLoginInformation, and a Query type bound to
 * it. Each row links a set and a profile with an IP address, the current and last user, a login
 * date and several identifiers. Column names and the table or view name come from SchemaDef
 * constants in this namespace, each used in both a reflection attribute and an NPoco attribute.
 * This DTOBasic implements only IDTOBase.
 */
using System;

using Unique.CoreBase.Root;
using Unique.Lib.NPoco;
using Unique.Meta;
using Unique.Utilities.DTO.Reflection;






namespace Unique.DTO.View.CiscoExtensionMobilityLoginInformation
{
	#region Basic



	/// <summary>
	/// Under NPoco's convention, ExplicitColumns maps only properties that carry a Column
	/// attribute.
	/// </summary>
	[Serializable()]
	[TableOrView(SchemaDef.TableOrViewName),
	TableName(SchemaDef.TableOrViewName),
	ExplicitColumns]
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase
	{
		/// <summary>
		/// Both attributes on each property take the same constant, so the two mappers agree on the
		/// column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSetName)]
		public string								SetName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdProfileName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdProfileName)]
		public string								ProfileName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetIPAddress)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSetIPAddress)]
		public string								SetIPAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCurrentLoggedInUser)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCurrentLoggedInUser)]
		public string								CurrentLoggedInUser { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLastLoggedInUser)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLastLoggedInUser)]
		public string								LastLoggedInUser { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLoginDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLoginDate)]
		public DateTime?							LoginDate { get; set; }
		/// <summary>
		/// Among the identifier columns, the two standard-set GUIDs are non-nullable, while the
		/// phone and owner GUIDs are Guid? and may be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetCiscoPhoneGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSetCiscoPhoneGuid)]
		public Guid?								SetCiscoPhoneGuid { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdProfileCiscoPhoneGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdProfileCiscoPhoneGuid)]
		public Guid?								ProfileCiscoPhoneGuid { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSetStandardSetGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSetStandardSetGuid)]
		public Guid									SetStandardSetGuid { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdProfileStandardSetGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdProfileStandardSetGuid)]
		public Guid									ProfileStandardSetGuid { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCurrentOwnerUserGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCurrentOwnerUserGuid)]
		public Guid?								CurrentOwnerUserGuid { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLastOwnerUserGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLastOwnerUserGuid)]
		public Guid?								LastOwnerUserGuid { get; set; }


		#region Various copy constructors and copy functions

		/// <summary>
		/// Shallow MemberwiseClone. Every property is a string or a value type, so the copy can be
		/// edited without affecting this row.
		/// </summary>
		public DTOBasic								Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion Various copy constructors and copy functions
	}


	/// <summary>
	/// Empty body; its behaviour comes entirely from CommonQuery specialised for DTOBasic.
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}


	#endregion
}
