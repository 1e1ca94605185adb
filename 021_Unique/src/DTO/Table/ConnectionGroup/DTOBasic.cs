/*
 * Describes one row of the ConnectionGroup table as a plain object whose properties are read
 * through attributes by an ORM layer and a reflection layer. Each property is tied to its column
 * twice, once for each attribute set. The same column strings also appear as constants in
 * SchemaDef, so renaming a column means changing all three places to keep mapping and queries in
 * step. Copy gives callers a detached duplicate to edit.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ConnectionGroup
{
    /// <summary>
    /// The class attributes name the table twice and mark GUID as its key, and the GUID property
    /// carries a second, argument-free PrimaryKey attribute from the reflection set. Property names
    /// often drop the underscores of their columns: ConnectionMisc12 maps to Connection_Misc_12 and
    /// ConnectionGroupDescription to Connection_Group_Description, so only the attribute strings
    /// decide the column. Under ExplicitColumns, a new property needs its own Column attributes
    /// before it is mapped. The misc columns are declared in the order 1 to 5, then the two
    /// definition columns, then 6 to 20.
    /// </summary>
    [Serializable]
    [TableOrView("ConnectionGroup")]
    [TableName("ConnectionGroup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, CoreBase.DTO.GUIDField
    {
		/// <summary></summary>
		[Utilities.DTO.Reflection.PrimaryKey()]
		[Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Name")]
		[Unique.Lib.NPoco.Column("Connection_Name")]
		public string ConnectionName { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("ConnectionTypeGUID")]
		[Unique.Lib.NPoco.Column("ConnectionTypeGUID")]
		public Guid ConnectionTypeGUID { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Bandwidth")]
		[Unique.Lib.NPoco.Column("Bandwidth")]
		public string Bandwidth { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_1")]
		[Unique.Lib.NPoco.Column("Connection_Misc_1")]
		public string ConnectionMisc1 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_2")]
		[Unique.Lib.NPoco.Column("Connection_Misc_2")]
		public string ConnectionMisc2 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_3")]
		[Unique.Lib.NPoco.Column("Connection_Misc_3")]
		public string ConnectionMisc3 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_4")]
		[Unique.Lib.NPoco.Column("Connection_Misc_4")]
		public string ConnectionMisc4 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_5")]
		[Unique.Lib.NPoco.Column("Connection_Misc_5")]
		public string ConnectionMisc5 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Definition")]
		[Unique.Lib.NPoco.Column("Connection_Definition")]
		public string ConnectionDefinition { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Path_Definition")]
		[Unique.Lib.NPoco.Column("Path_Definition")]
		public string PathDefinition { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_6")]
		[Unique.Lib.NPoco.Column("Connection_Misc_6")]
		public string ConnectionMisc6 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_7")]
		[Unique.Lib.NPoco.Column("Connection_Misc_7")]
		public string ConnectionMisc7 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_8")]
		[Unique.Lib.NPoco.Column("Connection_Misc_8")]
		public string ConnectionMisc8 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_9")]
		[Unique.Lib.NPoco.Column("Connection_Misc_9")]
		public string ConnectionMisc9 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_10")]
		[Unique.Lib.NPoco.Column("Connection_Misc_10")]
		public string ConnectionMisc10 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_11")]
		[Unique.Lib.NPoco.Column("Connection_Misc_11")]
		public string ConnectionMisc11 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_12")]
		[Unique.Lib.NPoco.Column("Connection_Misc_12")]
		public string ConnectionMisc12 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_13")]
		[Unique.Lib.NPoco.Column("Connection_Misc_13")]
		public string ConnectionMisc13 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_14")]
		[Unique.Lib.NPoco.Column("Connection_Misc_14")]
		public string ConnectionMisc14 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_15")]
		[Unique.Lib.NPoco.Column("Connection_Misc_15")]
		public string ConnectionMisc15 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_16")]
		[Unique.Lib.NPoco.Column("Connection_Misc_16")]
		public string ConnectionMisc16 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_17")]
		[Unique.Lib.NPoco.Column("Connection_Misc_17")]
		public string ConnectionMisc17 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_18")]
		[Unique.Lib.NPoco.Column("Connection_Misc_18")]
		public string ConnectionMisc18 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_19")]
		[Unique.Lib.NPoco.Column("Connection_Misc_19")]
		public string ConnectionMisc19 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Misc_20")]
		[Unique.Lib.NPoco.Column("Connection_Misc_20")]
		public string ConnectionMisc20 { get; set; }

		/// <summary></summary>
		[Utilities.DTO.Reflection.Column("Connection_Group_Description")]
		[Unique.Lib.NPoco.Column("Connection_Group_Description")]
		public string ConnectionGroupDescription { get; set; }
		
        /// <summary>
        /// MemberwiseClone makes a shallow copy, and that is enough to detach the result here.
        /// Every property is either a Guid, which is copied by value, or a string, which cannot be
        /// changed in place, so editing the copy never alters the original. A property of a mutable
        /// reference type added later would be shared by both objects.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }
}
