/*
 * Maps the SwitchSyncRequest table to DTOBasic, keyed by GUID, where several column names differ
 * from their property names, such as Request_Date_and_Time mapped to RequestDateandTime. Compare
 * checks two rows for equal values, and Query.GetHelper returns an InstanceTableQuery typed on
 * DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//
//   DTO for table SwitchSyncRequest
//
namespace Unique.DTO.Table.SwitchSyncRequest
{
    /// <summary>
    /// With ExplicitColumns, only properties carrying a Column attribute are mapped, and the
    /// attribute value, not the property name, gives the column, so renaming a property leaves the
    /// mapping intact.
    /// </summary>
    [Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncRequest")]
	[Unique.Lib.NPoco.TableName("SwitchSyncRequest")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
    
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
	   
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
	    [Unique.Utilities.DTO.Reflection.Column("GUID")]
	    [Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; } 
	    
	    /// <summary>
	    /// RequestDateandTime is required and reads DateTime.MinValue until set, while
	    /// ScheduleDateandTime is nullable and may stay null.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("Request_Date_and_Time")]
	    [Unique.Lib.NPoco.Column("Request_Date_and_Time")]
		public System.DateTime RequestDateandTime { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Schedule_Date_and_Time")]
	    [Unique.Lib.NPoco.Column("Schedule_Date_and_Time")]
		public System.DateTime? ScheduleDateandTime { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
	    [Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; } 
	    
	    /// <summary>
	    /// SyncRecordGUID is nullable and SyncRecordTable is a string, so either one can be null.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("SyncRecordGUID")]
	    [Unique.Lib.NPoco.Column("SyncRecordGUID")]
		public System.Guid? SyncRecordGUID { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("SyncRecordTable")]
	    [Unique.Lib.NPoco.Column("SyncRecordTable")]
		public string SyncRecordTable { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("SwitchSyncHistoryGUID")]
	    [Unique.Lib.NPoco.Column("SwitchSyncHistoryGUID")]
		public System.Guid? SwitchSyncHistoryGUID { get; set; } 
	    
	    /// <summary>
	    /// A non-nullable bool, so it reads false on a new object until set.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("Delete_Record_During_Sync")]
	    [Unique.Lib.NPoco.Column("Delete_Record_During_Sync")]
		public System.Boolean DeleteRecordDuringSync { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Sync_Request_Status")]
	    [Unique.Lib.NPoco.Column("Sync_Request_Status")]
		public byte SyncRequestStatus { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("RequestedByUserGUID")]
	    [Unique.Lib.NPoco.Column("RequestedByUserGUID")]
		public System.Guid RequestedByUserGUID { get; set; }

		/// <summary>
		/// Every property is a value type, a nullable value or a string, so the shallow clone
		/// shares nothing that can be changed in place.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	
	public class Compare
	{
		/// <summary>
		/// Walks all ten properties and returns false at the first difference. Nullable properties
		/// match only when both are null or both hold the same value, and a null argument throws
		/// NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if( first.GUID != second.GUID) return false;   
			if( first.RequestDateandTime != second.RequestDateandTime) return false;   
			if( first.ScheduleDateandTime != second.ScheduleDateandTime) return false;   
			if( first.SwitchGUID != second.SwitchGUID) return false;   
			if( first.SyncRecordGUID != second.SyncRecordGUID) return false;   
			if( first.SyncRecordTable != second.SyncRecordTable) return false;   
			if( first.SwitchSyncHistoryGUID != second.SwitchSyncHistoryGUID) return false;   
			if( first.DeleteRecordDuringSync != second.DeleteRecordDuringSync) return false;   
			if( first.SyncRequestStatus != second.SyncRequestStatus) return false;   
			if( first.RequestedByUserGUID != second.RequestedByUserGUID) return false;   
			return true;
		}
	}

    public class Query
        : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Return the InstanceTableQuery instance so you can access to methods to create C2Table, ... etc.
        /// </summary>
        /// <returns></returns>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
