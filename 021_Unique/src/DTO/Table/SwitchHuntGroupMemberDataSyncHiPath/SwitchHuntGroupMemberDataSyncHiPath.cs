#pragma warning disable 1591

namespace Unique.DTO.Table.SwitchHuntGroupMemberDataSyncHiPath
{
	using System;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;

	/// <summary>
	/// Each constant must equal the Column attribute on DTOBasic. For the _CAIRS columns, the
	/// constant and property names drop the underscore, so FdDirectoryLineGUIDCAIRS holds
	/// "DirectoryLineGUID_CAIRS".
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchHuntGroupMemberDataSyncHiPath";
		public const string FdGUID = "GUID";
		public const string FdSyncProjectGUID = "SyncProjectGUID";
		/// <summary>
		/// Processing_State and Record_State map to byte properties. Values read into or written
		/// from DTOBasic must fit in 0 to 255.
		/// </summary>
		public const string FdProcessingState = "Processing_State";
		public const string FdRecordState = "Record_State";
		public const string FdStatus = "Status";
		/// <summary>
		/// Each of the three reference columns has a _CAIRS twin. All six map to Guid? on DTOBasic,
		/// so any of them may be null in a row.
		/// </summary>
		public const string FdSwitchHuntGroupMemberHiPathGUID = "SwitchHuntGroupMemberHiPathGUID";
		public const string FdSwitchHuntGroupMemberHiPathGUIDCAIRS = "SwitchHuntGroupMemberHiPathGUID_CAIRS";
		public const string FdSwitchHuntGroupGUID = "SwitchHuntGroupGUID";
		public const string FdSwitchHuntGroupGUIDCAIRS = "SwitchHuntGroupGUID_CAIRS";
		public const string FdDirectoryLineGUID = "DirectoryLineGUID";
		public const string FdDirectoryLineGUIDCAIRS = "DirectoryLineGUID_CAIRS";
	}
	
	/// <summary>
	/// Gives the SchemaDef names through instance methods. Every method returns the exact column
	/// text, underscores included.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "SwitchHuntGroupMemberDataSyncHiPath";
		}
		/// <summary>
		/// Prefixes the table name when asked. For example, FnDirectoryLineGUIDCAIRS(true) gives
		/// "SwitchHuntGroupMemberDataSyncHiPath.DirectoryLineGUID_CAIRS", with no quoting.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnSyncProjectGUID(bool includeTableName=false)
		{
			string ret = "SyncProjectGUID";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnProcessingState(bool includeTableName=false)
		{
			string ret = "Processing_State";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnRecordState(bool includeTableName=false)
		{
			string ret = "Record_State";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnStatus(bool includeTableName=false)
		{
			string ret = "Status";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnSwitchHuntGroupMemberHiPathGUID(bool includeTableName=false)
		{
			string ret = "SwitchHuntGroupMemberHiPathGUID";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		/// <summary>
		/// Returns "SwitchHuntGroupMemberHiPathGUID_CAIRS" with the underscore, unlike the method
		/// name.
		/// </summary>
		public string FnSwitchHuntGroupMemberHiPathGUIDCAIRS(bool includeTableName=false)
		{
			string ret = "SwitchHuntGroupMemberHiPathGUID_CAIRS";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnSwitchHuntGroupGUID(bool includeTableName=false)
		{
			string ret = "SwitchHuntGroupGUID";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnSwitchHuntGroupGUIDCAIRS(bool includeTableName=false)
		{
			string ret = "SwitchHuntGroupGUID_CAIRS";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnDirectoryLineGUID(bool includeTableName=false)
		{
			string ret = "DirectoryLineGUID";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
		
		public string FnDirectoryLineGUIDCAIRS(bool includeTableName=false)
		{
			string ret = "DirectoryLineGUID_CAIRS";
			if (includeTableName)
			{
				ret = "SwitchHuntGroupMemberDataSyncHiPath" + "." + ret;
			}
			return ret;
		}
	}
		
	/// <summary>
	///	Holds reflected information about table or view 'SwitchHuntGroupMemberDataSyncHiPath'.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchHuntGroupMemberDataSyncHiPath")]
	[TableName("SwitchHuntGroupMemberDataSyncHiPath")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]	
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		///	Gets or sets the value of the column 'GUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'SyncProjectGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SyncProjectGUID")]
		[Unique.Lib.NPoco.Column("SyncProjectGUID")]
		public System.Guid SyncProjectGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Processing_State' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Processing_State")]
		[Unique.Lib.NPoco.Column("Processing_State")]
		public byte ProcessingState { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Record_State' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Record_State")]
		[Unique.Lib.NPoco.Column("Record_State")]
		public byte RecordState { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'Status' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public string Status { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'SwitchHuntGroupMemberHiPathGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchHuntGroupMemberHiPathGUID")]
		[Unique.Lib.NPoco.Column("SwitchHuntGroupMemberHiPathGUID")]
		public System.Nullable<System.Guid> SwitchHuntGroupMemberHiPathGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'SwitchHuntGroupMemberHiPathGUID_CAIRS' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchHuntGroupMemberHiPathGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SwitchHuntGroupMemberHiPathGUID_CAIRS")]
		public System.Nullable<System.Guid> SwitchHuntGroupMemberHiPathGUIDCAIRS { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'SwitchHuntGroupGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchHuntGroupGUID")]
		[Unique.Lib.NPoco.Column("SwitchHuntGroupGUID")]
		public System.Nullable<System.Guid> SwitchHuntGroupGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'SwitchHuntGroupGUID_CAIRS' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SwitchHuntGroupGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SwitchHuntGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> SwitchHuntGroupGUIDCAIRS { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'DirectoryLineGUID' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		public System.Nullable<System.Guid> DirectoryLineGUID { get; set; }

		/// <summary>
		///	Gets or sets the value of the column 'DirectoryLineGUID_CAIRS' in the table or view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID_CAIRS")]
		public System.Nullable<System.Guid> DirectoryLineGUIDCAIRS { get; set; }


		/// <summary>
		/// Makes a shallow copy. The bytes, Guids and Guid? values are value types and Status is an
		/// immutable string, so edits to the copy never reach the source row.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}	
		
}

#pragma warning restore 1591
