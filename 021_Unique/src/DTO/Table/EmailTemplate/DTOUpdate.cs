/*
 * Carries only four of the six EmailTemplate columns, with Reflection attributes alone and no
 * NPoco mapping.
 */
using System;
using System.Data.Common;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.EmailTemplate {
	[Serializable]
	[TableOrView("EmailTemplate")]
	public class DTOUpdate : IDTOBase, GUIDField {
		[Column("GUID"), PrimaryKey]
		public Guid GUID {get; set;}
		[Column("Subject")]
		public string Subject {get; set;}
		[Column("Body")]
		public string Body {get; set;}
		/// <summary>
		/// A plain bool, so it defaults to false and cannot hold null.
		/// </summary>
		[Column("Enabled")]
		public bool Enabled {get; set;}
		public DTOUpdate() {}
	}
}
