/*
 * Describes one row of the OfficeHuntGroupMemberList view. Unlike the other views, it has no
 * SchemaDef or SchemaName, so column names appear only in the attributes. DTOBasic implements
 * GUIDField, and Query binds CommonQuery to it.
 */
using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.OfficeHuntGroupMemberList
{
    [Serializable]
	[TableOrView("OfficeHuntGroupMemberList")]
	[TableName("OfficeHuntGroupMemberList")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// Number and ForwardNumber are declared as Guid, so their columns must load as Guid values
		/// rather than as text.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Number")]
		[Unique.Lib.NPoco.Column("Number")]
		public System.Guid Number { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Forward_Number")]
		[Unique.Lib.NPoco.Column("Forward_Number")]
		public System.Guid ForwardNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Office_Hunt_Name")]
		[Unique.Lib.NPoco.Column("Office_Hunt_Name")]
		public string OfficeHuntName { get; set; }

        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
    }

    public class Query : CommonQuery<DTOBasic>
    { }
}
