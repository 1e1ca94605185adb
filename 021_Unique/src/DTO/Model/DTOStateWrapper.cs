using System;
using System.Data;
using Unique.Bindable;
using Unique.CoreBase.DTO;
using Unique.CoreBase.DTO.Transfer;
using Unique.CoreBase.DTO.Reflection.Utility;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemDataChange;
using Unique.Framework.Security.Model;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Transfer = Unique.CoreBase.DTO.Transfer;
using Newtonsoft.Json;
using System.Collections.Generic;

namespace Unique.DTO.Model
{
	/// <summary>
	/// Wraps one DTO with its edit state (new, deleted, changed) and an optional snapshot used for
	/// history. DTOTYPE must carry a GUID, which StartNew, deletes and GetRecordGuid rely on.
	/// </summary>
	[Serializable]
	public class DTOStateWrapper<DTOTYPE> : BasePropertyManager, IDTOStateWrapper where DTOTYPE : class, IDTOBase, GUIDField, new()
	{
		#region static methods

		/// <summary>
		/// Builds the wrapper from the first row only. Any other rows are ignored, and an empty
		/// table throws.
		/// </summary>
		public static DTOStateWrapper<DTOTYPE> SingleFromDataTable(DataTable dtData, bool p_trackHistory = false)
		{
			DTOStateWrapper<DTOTYPE> G = new DTOStateWrapper<DTOTYPE>();
			G.Initialize(dtData, p_trackHistory);
			return G;
		}

		/// <summary>
		/// Makes one wrapper per row, deleted rows included, so a table of pending edits becomes a
		/// list of pending saves. An empty table gives an empty list.
		/// </summary>
		public static List<DTOStateWrapper<DTOTYPE>> ListFromDataTable(DataTable dtData, bool p_trackHistory = false)
		{
			List<DTOStateWrapper<DTOTYPE>> myList = new List<DTOStateWrapper<DTOTYPE>>(dtData.Rows.Count);
			foreach (DataRow row in dtData.Rows)
			{
				DTOStateWrapper<DTOTYPE> wrap = new DTOStateWrapper<DTOTYPE>();
				wrap.Initialize(row, p_trackHistory);
				myList.Add(wrap);
			}

			return myList;
		}

		#endregion static methods

		#region instance methods

		/// <summary>
		/// takes a datatable initializes based on first row state
		/// </summary>
		/// <param name="dtData"></param>
		public void Initialize(DataTable dtData, bool p_trackHistory = false) 
		{
			// Rows[0] throws when the table has no rows.
			DataRow row1 = dtData.Rows[0];
			Initialize(row1, p_trackHistory);
		}

		/// <summary>
		/// takes a datarow and initializes based on the row state
		/// </summary>
		/// <param name="drData"></param>
		public void Initialize(DataRow drData, bool p_trackHistory = false)
		{
			// AfterDTOSet runs here, before the state flags below are assigned, so an override
			// reading IsNew sees the previous value.
			DTO = ResolveDTOByState(drData);
			// Unchanged and Detached rows leave all three flags false, so saving them runs an
			// update.
			HasChanges = drData.RowState == DataRowState.Modified;
			IsNew = drData.RowState == DataRowState.Added;
			IsDeleted = drData.RowState == DataRowState.Deleted;
			TrackHistory = p_trackHistory;
			if (p_trackHistory && HasChanges) // don't clone on delete, or previously modified
			{
				//clone the datarow and store it an original
				OriginalDTO = Transfer.From.DataRow<DTOTYPE>(drData, DataRowVersion.Original);
			}
		}

		/// transfer from datarow version based on transfer
		/// 
		protected static DTOTYPE ResolveDTOByState(DataRow drData)
		{
			// ADO.NET cannot read the current version of a deleted DataRow, so the original values
			// are used.
			if (drData.RowState == DataRowState.Deleted)
			{
				//use original version for deletes otherwise
				return Transfer.From.DataRow<DTOTYPE>(drData, DataRowVersion.Original);
			}
			else
			{
				//otherwise use current
				return Transfer.From.DataRow<DTOTYPE>(drData);
			}
		}

		#endregion instance methods

		#region constructors
		public DTOStateWrapper()
		{
			ChangeSource = ChangeSource.User;
			ChangeStatus = ChangeStatus.Saved_Locally;
		}

		/// <remarks>this constructor can take nulls</remarks>
		public DTOStateWrapper(DTOTYPE p_dto, bool p_isNew = false, bool p_isDeleted = false, bool p_trackHistory = false)
			: this()
		{
			DTO = p_dto;
			IsNew = p_isNew;
			IsDeleted = p_isDeleted;
			TrackHistory = p_trackHistory;

			// This runs after IsNew and IsDeleted are set, since those flags decide whether a
			// snapshot is taken.
			if (TrackHistory)
			{
				TurnOnHistoryTracking();
			}
		}

		#endregion constructors

		#region properties

		public bool IsNew { get; set; }
		public bool IsDeleted { get; set; }

		/// <summary>
		/// Takes the snapshot that IsUpdated compares against. AcceptChanges calls this again so
		/// the baseline becomes the saved state. New or deleted records get no snapshot and keep
		/// any earlier OriginalDTO.
		/// </summary>
		public void TurnOnHistoryTracking()
		{
			//history considerations
			var needsHistoryClone = !IsNew && !IsDeleted;
			if(needsHistoryClone)
			{
				// The JSON round trip gives a deep copy, so later edits to DTO do not reach the
				// snapshot. Only members that Json.NET serializes are copied.
				var clone = JsonConvert.DeserializeObject<DTOTYPE>(JsonConvert.SerializeObject(DTO));
				OriginalDTO = clone;
			}

			TrackHistory = true;
		}

		#region history

		public bool TrackHistory { get; set; }

		public DTOTYPE OriginalDTO
		{
			get;
			set;
		}
		#endregion history
		#endregion properties

		#region methods

		public void StartNew(bool p_trackHistory = true)
		{
			IsNew = true;
			DTOTYPE newDTO = new DTOTYPE();
			//set the guid
			(newDTO as GUIDField).GUID = Guid.NewGuid();
			DTO = newDTO;

			// IsNew is already true, so no snapshot is taken and only TrackHistory is switched on.
			if (p_trackHistory)
			{
				TurnOnHistoryTracking();
			}
		}

		#region DTO

		private DTOTYPE m_DTO;

		public DTOTYPE DTO
		{
			get
			{
				return m_DTO;
			}
			set
			{
				m_DTO = value;
				AfterDTOSet();
			}
		}

		/// <summary>
		/// method to be overridden to allow hooking into the dto set for things like raising events
		/// </summary>
		protected virtual void AfterDTOSet()
		{
		}

		#endregion DTO

		#region modifications

		public bool IsPresaved
		{
			get;
			set;
		}

		/// <summary>
		/// saves the dto to the database based on its state
		/// </summary>
		/// <remarks>this method does NOT save the audit record</remarks>
		public void SaveDTO()
		{
			SaveInternal();
		}

		public void SaveDTO(IConnectionManager cnx)
		{
			SaveInternal(cnx);
		}

		public DTOBasic SaveWithHistory(UserPrivileges p_privileges, bool acceptChangesAfterSave = true, bool alwaysSaveIfNoHistory = false)
		{
			//save history first b/c history will check for changes, so it needs to happen before save/accept
			var change = SaveHistoryOnly(p_privileges, null, alwaysSaveIfNoHistory);

			SaveInternal();
			// AcceptChanges clears the flags and retakes the snapshot, so it must follow both the
			// history log and the write.
			if (acceptChangesAfterSave) AcceptChanges();
			return change;
		}

		public DTOBasic SaveHistoryOnly(UserPrivileges p_privileges, IConnectionManager cnx = null, bool alwaysSaveIfNoHistory = false)
		{
			var change = DataChangeTrackerForMetaFramework.LogChanges<DTOTYPE>(p_privileges, this, cnx, alwaysSaveIfNoHistory);
			return change;
		}

		public DTOBasic SaveWithHistory(UserPrivileges p_privileges, IConnectionManager cnx, bool acceptChangesAfterSave = true, bool alwaysSaveIfNoHistory = false)
		{
			//save history first b/c history will check for changes, so it needs to happen before save/accept
			var change = SaveHistoryOnly(p_privileges, cnx, alwaysSaveIfNoHistory);

			// IsPresaved skips only the write. History is still logged and changes are still
			// accepted.
			if (!IsPresaved)
			{
				//don't save again
				SaveInternal(cnx);
			}

			if (acceptChangesAfterSave) AcceptChanges();
			return change;
		}

		private void SaveInternal()
		{
			IDAOManager oManager = DAOFactory.CreateGeneralDAOManager(null);
			// Each save without a connection opens its own connection manager and transaction and
			// commits it (disposing the manager with an open transaction rolls it back).
			using (IConnectionManager cnx = oManager.CreateConnectionManager(ConnectionInitializationBehavior.BeginAndCommitTransaction))
			{
				this.SaveInternal(cnx);
				cnx.CommitTransaction();
			}
		}

		private void SaveInternal(IConnectionManager cnx)
		{
			//if it is deleted and new it doesn't need to do anything, as it doesn't exist in the database
			// however, if it is both deleted and not new, it will be like any other delete b/c it is physical in the database
			//if it has changes, that we are not saving it at this point; it should change after the user wants it deleted, I see no point in making the effort to save a dto just to delete it. not efficient
			if (this.IsNew && this.IsDeleted) 
				return;

			// New is checked before deleted. A record that is neither is updated whether or not it
			// has changes.
			if (IsNew)
			{
				this.InsertDTO(cnx);
			}
			else if (IsDeleted)
			{
				this.DeleteDTO(cnx);
			}
			else
			{
				this.UpdateDTO(cnx);
			}
		}
		#endregion modifications
		#region state

		[JsonIgnore]
		public bool HasAnyChanges
		{
			get
			{
				// A new or deleted record counts as changed even when its DTO matches the
				// snapshot.
				bool val = (IsNew || IsDeleted) || HasDTOChange;
				return val;
			}
		}

		[JsonIgnore]
		public bool HasDTOChange
		{
			get
			{
				// HasChanges comes from a Modified DataRow, while IsUpdated catches edits made
				// after wrapping.
				if (HasChanges)
					return true;
				else
					return IsUpdated;
			}
		}

		/// <summary>
		/// compares the serialized original dto with the serialized current dto
		/// </summary>
		public bool IsUpdated
		{
			get
			{
				// Without tracking or a snapshot, as for new and deleted records, this reports no
				// update.
				if(TrackHistory && OriginalDTO !=null) 
				{
					var originalDTOstr=Newtonsoft.Json.JsonConvert.SerializeObject(OriginalDTO);
					var currentDTOstr=Newtonsoft.Json.JsonConvert.SerializeObject(DTO);
					// This is an exact string compare, so editing a field and then setting it back
					// gives equal strings and no update.
					if (originalDTOstr!=currentDTOstr)
						return true;
				}
				return false;
			}
		}

		#endregion state
		#region modify methods

		/// <summary>
		/// Delete from the Database
		/// </summary>
		protected void DeleteDTO(IConnectionManager cnx)
		{
			GUIDField guidDTO = (this.DTO as GUIDField);
			if (guidDTO != null)
			{
				using (DAODataCommand.StandardDeleteSingle<DTOTYPE> cmd = new DAODataCommand.StandardDeleteSingle<DTOTYPE>(cnx))
				{
					cmd.Delete(guidDTO.GUID);
				}
			}
			else
			{
				//must have a primary key
				using (DAODataCommand.StandardDelete<DTOTYPE> cmd = new DAODataCommand.StandardDelete<DTOTYPE>(cnx))
				{
					cmd.Delete(this.DTO);
				}
			}

		}

		/// <summary>
		/// insert into the Database
		/// </summary>
		protected void InsertDTO(IConnectionManager cnx)
		{
			using (DAODataCommand.StandardInsert<DTOTYPE> cmd = new DAODataCommand.StandardInsert<DTOTYPE>(cnx))
			{
				cmd.Insert(this.DTO);
			}
		}

		/// <summary>
		/// update the database
		/// </summary>
		protected void UpdateDTO(IConnectionManager cnx)
		{
			DAODataCommand.CommonTableQuery<DTOTYPE>.Update(this.DTO);
			using (DAODataCommand.StandardUpdate<DTOTYPE> cmd = new DAODataCommand.StandardUpdate<DTOTYPE>(cnx))
			{
				cmd.Update(this.DTO);
			}
		}

		#region load

		/// <summary>
		/// loads the dto from the database by its record guid
		/// </summary>
		protected void LoadDTO(Guid recordGuid)
		{
			using (DAODataCommand.StandardLoadSingle<DTOTYPE> cmd = new DAODataCommand.StandardLoadSingle<DTOTYPE>())
			{
				this.DTO = cmd.ForceLoadDataByGuid(recordGuid);
			}
		}

		#endregion load

		#endregion modify methods

		#region utility methods

		/// <summary>
		/// The DTO is set before tracking is turned on, so the snapshot holds the loaded values.
		/// </summary>
		protected static List<T> LoadList<T>(Guid parentGuid, string fnParentGuid, bool p_trackChanges = false) where T:DTOStateWrapper<DTOTYPE>, new()
		{
			List<DTOTYPE> dataColl = DAODataCommand.CommonQuery<DTOTYPE>.List(parentGuid, fnParentGuid);
			List<T> resultColl = new List<T>(dataColl.Count);

			foreach (DTOTYPE data in dataColl)
			{
				T wrap = new T();
				wrap.DTO = data;
				if(p_trackChanges)
				{
					wrap.TurnOnHistoryTracking();
				}
				resultColl.Add(wrap);
			}

			return resultColl;
		}

		/// <summary>
		/// Marks the wrapper as matching the database. A deleted record becomes a plain unchanged
		/// one.
		/// </summary>
		public void AcceptChanges()
		{
			IsNew = false;
			IsDeleted = false;
			HasChanges = false;
			if(TrackHistory)
			{
				//reset the track history with new original version
				TurnOnHistoryTracking();
			}
		}

		public void SaveAndAccept()
		{
			SaveDTO();
			AcceptChanges();
		}

		public void SaveAndAccept(IConnectionManager cnx)
		{
			SaveDTO(cnx);
			AcceptChanges();
		}

		#endregion utility methods 

		#region interface

		private string m_tableName;
		public string GetTableName()
		{
			// The name is cached after the first non-empty lookup.
			if (string.IsNullOrEmpty(m_tableName))
			{
				m_tableName = DTOAttributeValue.GetTableOrViewName(typeof(DTOTYPE));
			}
			return m_tableName;
		}

		public Guid GetRecordGuid()
		{

			// Throws when DTO is null.
			return ((GUIDField)this.DTO).GUID;

		}

		public DataRowState GetRowState()
		{
			// Uses the same precedence as the save path. A record that is both new and deleted
			// reports Added, although nothing is saved for it.
			if (IsNew)
				return DataRowState.Added;
			else if (IsDeleted)
				return DataRowState.Deleted;
			else if (HasDTOChange)
				return DataRowState.Modified;
			else
				return DataRowState.Unchanged;
		}

		public ChangeSource ChangeSource { get; set; }
		public ChangeStatus ChangeStatus { get; set; }

		public ChangeType GetChangeType()
		{
			if (IsNew) return ChangeType.Add;
			else if (IsDeleted) return ChangeType.Delete;
			else return ChangeType.Update;
		}
		#endregion interface
		#endregion methods
	}
}
