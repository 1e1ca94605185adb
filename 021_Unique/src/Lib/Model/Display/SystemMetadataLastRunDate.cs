/*
 * Maps the SystemMetadataLastRunDate table, keyed by a GUID that the constructor generates. Each
 * row holds a byte category, a key string and a last-run time. Setters store the value and then
 * report the matching column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataLastRunDate")]
	[Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataLastRunDate : CairsDBRecord<SystemMetadataLastRunDate> 
	{

		private System.Guid _GUID;
		public SystemMetadataLastRunDate()
		{
		    GUID = Guid.NewGuid();
		}
		
		[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID
		{
			get { return _GUID; }
			set { _GUID = value; MarkColumnModified("GUID"); }
		}

		/// <summary>
		/// As a byte, MetadataCategory holds only 0 to 255. Assigning an int needs an explicit
		/// cast, which wraps in an unchecked context: a variable holding 300 becomes 44.
		/// </summary>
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

		private System.DateTime _Last_Run_Date_and_Time;

		[Unique.Lib.NPoco.Column("Last_Run_Date_and_Time")]
			public System.DateTime Last_Run_Date_and_Time
		{
			get { return _Last_Run_Date_and_Time; }
			set { _Last_Run_Date_and_Time = value; MarkColumnModified("Last_Run_Date_and_Time"); }
		}


	}
}
