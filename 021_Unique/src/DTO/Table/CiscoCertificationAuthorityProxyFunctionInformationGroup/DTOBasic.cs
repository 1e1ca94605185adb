/*
 * Maps one row of this table to a serializable object keyed on GUID, tied to a phone GUID and to
 * four optional GUID references, plus several text settings. Both attribute sets take each column
 * name from one SchemaDef constant, and NPoco's ExplicitColumns maps only the marked properties.
 */
using Unique.Lib.NPoco;
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoCertificationAuthorityProxyFunctionInformationGroup
{
	[Serializable()]
	[TableOrView("CiscoCertificationAuthorityProxyFunctionInformationGroup")]
	[TableName("CiscoCertificationAuthorityProxyFunctionInformationGroup")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Table property

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCiscoPhoneGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCiscoPhoneGuid)]
		public Guid CiscoPhoneGuid {get; set;}

		/// <summary>
		/// Nullable, so a row can lack this reference; Compare.IsMatch treats null as distinct from
		/// Guid.Empty.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCertificationOperationGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCertificationOperationGuid)]
		public Nullable<Guid> CertificationOperationGuid {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAuthenticationModeGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAuthenticationModeGuid)]
		public Nullable<Guid> AuthenticationModeGuid {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAuthenticationString)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAuthenticationString)]
		public string AuthenticationString {get; set;}

		/// <summary>
		/// KeyOrder is stored as free text in column Key_Order; nothing here restricts its values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdKeyOrder)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdKeyOrder)]
		public string KeyOrder {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRSAKeySizeGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdRSAKeySizeGuid)]
		public Nullable<Guid> RSAKeySizeGuid {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdECKeySizeGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdECKeySizeGuid)]
		public Nullable<Guid> ECKeySizeGuid {get; set;}

		/// <summary>
		/// OperationCompletesBy is held as text, so Compare.IsMatch matches it only by exact
		/// characters.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOperationCompletesBy)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOperationCompletesBy)]
		public string OperationCompletesBy {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCertificateOperationStatus)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCertificateOperationStatus)]
		public string CertificateOperationStatus {get; set;}

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNote)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdNote)]
		public string Note {get; set;}

		#endregion

		#region Method

		/// <summary>
		/// Shallow copy; all properties are value types, nullable Guids or immutable strings, so
		/// the copy is independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) MemberwiseClone();
		}
		#endregion
	}
}
