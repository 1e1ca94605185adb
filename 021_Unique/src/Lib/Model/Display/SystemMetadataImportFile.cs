/*
 * Maps the SystemMetadataImportFile table, keyed by GUID with AutoIncrement off. The constructor
 * assigns a new Guid through the property, so the key exists before any insert. File_Name,
 * Import_Date_and_Time and Import_Log are kept in private fields, and each setter reports its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;
using Unique;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.Display 
{
	[Serializable]
	[TableName("SystemMetadataImportFile")]
	[Unique.Lib.NPoco.PrimaryKey("GUID", AutoIncrement=false)]
	[Unique.Lib.NPoco.ExplicitColumns]
		[DisplayModel]

	public class SystemMetadataImportFile : CairsDBRecord<SystemMetadataImportFile> 
	{

		private System.Guid _GUID;
		public SystemMetadataImportFile()
		{
		    GUID = Guid.NewGuid();
		}
		
		[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID
		{
			get { return _GUID; }
			set { _GUID = value; MarkColumnModified("GUID"); }
		}

		private string _File_Name;
		[Unique.Lib.NPoco.Column("File_Name")]
			public string File_Name
		{
			get { return _File_Name; }
			set { _File_Name = value; MarkColumnModified("File_Name"); }
		}

		/// <summary>
		/// If it is never set, Import_Date_and_Time stays at DateTime.MinValue because the type is
		/// not nullable.
		/// </summary>
		private System.DateTime _Import_Date_and_Time;

		[Unique.Lib.NPoco.Column("Import_Date_and_Time")]
			public System.DateTime Import_Date_and_Time
		{
			get { return _Import_Date_and_Time; }
			set { _Import_Date_and_Time = value; MarkColumnModified("Import_Date_and_Time"); }
		}

		private string _Import_Log;
		[Unique.Lib.NPoco.Column("Import_Log")]
			public string Import_Log
		{
			get { return _Import_Log; }
			set { _Import_Log = value; MarkColumnModified("Import_Log"); }
		}


	}
}
