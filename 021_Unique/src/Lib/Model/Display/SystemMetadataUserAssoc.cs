/*
 * Maps the SystemMetadataUserAssoc table, which links a UserGUID to a metadata category and key,
 * with a FullControl flag. Rows are keyed by UserGUID and MetadataKey, which leaves
 * MetadataCategory outside the key. Two rows for one user and key that differ only by category
 * would therefore share the same key.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataUserAssoc")]
	[Unique.Lib.NPoco.PrimaryKey("UserGUID,MetadataKey", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataUserAssoc : CairsDBRecord<SystemMetadataUserAssoc> 
	{

		private System.Guid _UserGUID;
		[Unique.Lib.NPoco.Column("UserGUID")]
			public System.Guid UserGUID
		{
			get { return _UserGUID; }
			set { _UserGUID = value; MarkColumnModified("UserGUID"); }
		}

		private byte _MetadataCategory;
		[Unique.Lib.NPoco.Column("MetadataCategory")]
			public byte MetadataCategory
		{
			get { return _MetadataCategory; }
			set { _MetadataCategory = value; MarkColumnModified("MetadataCategory"); }
		}

		private string _MetadataKey;
		[Unique.Lib.NPoco.Column("MetadataKey")]
			public string MetadataKey
		{
			get { return _MetadataKey; }
			set { _MetadataKey = value; MarkColumnModified("MetadataKey"); }
		}

		/// <summary>
		/// Setting FullControl to its current value still calls MarkColumnModified, as every setter
		/// here does.
		/// </summary>
		private bool _FullControl;
		[Unique.Lib.NPoco.Column("FullControl")]
			public bool FullControl
		{
			get { return _FullControl; }
			set { _FullControl = value; MarkColumnModified("FullControl"); }
		}


	}
}
