/*
 * Maps one row to a serializable object keyed on GUID, holding a SwitchGUID and the certificate
 * operation text; both attribute sets take each column name from SchemaDef.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoCertificateOperation
{
	[Serializable()]
	[TableOrView("CiscoCertificateOperation")]
	[TableName("CiscoCertificateOperation")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Table property

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
		public Guid SwitchGUID {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCertificateOperation)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCertificateOperation)]
		public string CertificateOperation {get; set;}

		#endregion

		#region Method

		/// <summary>
		/// Shallow copy; the Guid values and immutable string leave nothing shared that can change.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) MemberwiseClone();
		}
		#endregion
	}
}
