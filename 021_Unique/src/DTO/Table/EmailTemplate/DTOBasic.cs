/*
 * Maps an EmailTemplate row to a serializable object keyed by GUID. Each property has matching
 * Reflection and NPoco column attributes.
 */
using System;
using System.Data.Common;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.EmailTemplate {
	[Serializable]
	[TableOrView("EmailTemplate")]
	[TableName("EmailTemplate"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[Unique.Utilities.DTO.Reflection.Column("GUID"), Lib.NPoco.Column("GUID"), Unique.Utilities.DTO.Reflection.PrimaryKey]
		public Guid GUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Event"), Lib.NPoco.Column("Event")]
		public string Event {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Subject"), Lib.NPoco.Column("Subject")]
		public string Subject {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Body"), Lib.NPoco.Column("Body")]
		public string Body {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Variables"), Lib.NPoco.Column("Variables")]
		public string Variables {get; set;}
		/// <summary>
		/// Nullable here, unlike DTOUpdate.Enabled, so a null stored value can be told apart from
		/// false.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Enabled"), Lib.NPoco.Column("Enabled")]
		public bool? Enabled {get; set;}
		/// <summary>
		/// Returns a shallow copy. All properties are value types or immutable strings, so the copy
		/// can be edited on its own.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
