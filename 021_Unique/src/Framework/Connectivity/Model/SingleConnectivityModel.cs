using System;
using System.Collections.Generic;
using System.Data;
using Unique.DTO.Model;
using Unique.Utilities;
using AssignmentDTO = Unique.DTO.Table.Assignment.DTOBasic;
using ConnectivityDTO = Unique.DTO.View.Connectivity.DTOBasic;
using ConnectivitySchema = Unique.DTO.View.Connectivity.SchemaDef;
using PortLinkDTO = Unique.DTO.Table.CrossNetworkDevicePort.DTOBasic;

namespace Unique.Framework.Connectivity.Model
{
    /// <summary>
    /// One connectivity record of an assigned item: the Assignment row it hangs on
    /// (AssignmentWrapper), the Connectivity select/insert state whose "DataSet" holds the record
    /// for editing (ModelDetail; table 0, row 0 is the Connectivity view row), the record read from
    /// it (MainDTO, kept when ModelDetail is dropped) and its network device port links
    /// (NetworkPortList, filled by ConnectivityLoader.LoadNetwork).
    /// </summary>
    [Serializable]
    public class SingleConnectivityModel
    {
        public SingleConnectivityModel()
        {
            NetworkPortList = new List<PortLinkDTO>();
        }

        public ModelState ModelDetail { get; set; }

        public DTOStateWrapper<AssignmentDTO> AssignmentWrapper { get; set; }

        /// <summary>The Connectivity view row of the record as last built (see BuildNetworkFromModelDetail).</summary>
        public ConnectivityDTO MainDTO { get; set; }

        /// <summary>The links of the record's cross connect to network device ports.</summary>
        public List<PortLinkDTO> NetworkPortList { get; set; }

        /// <summary>Set by the editor when the record (or its assignment) was changed outside its DataSet.</summary>
        public bool HasChanges { get; set; }

        /// <summary>Set while a save must leave this record out (e.g. an untouched new record).</summary>
        public bool SkipChanges { get; set; }

        /// <summary>The text the record is listed with: building, floor, room and jack.</summary>
        public string ConnectionText { get; private set; }

        /// <summary>True for a record started on the client and not saved yet.</summary>
        public bool IsNew
        {
            get { return AssignmentWrapper != null && AssignmentWrapper.IsNew; }
        }

        /// <summary>The record, its DataSet or its assignment changed (a new record always counts).</summary>
        public bool HasAnyChanges
        {
            get
            {
                if (HasChanges || IsNew) return true;
                if (AssignmentWrapper != null && AssignmentWrapper.HasAnyChanges) return true;
                DataSet ds = DetailDataSet();
                return ds != null && ds.HasChanges();
            }
        }

        private DataSet DetailDataSet()
        {
            return ModelDetail?.HashTable["DataSet"] as DataSet;
        }

        private DataRow DetailRow()
        {
            DataSet ds = DetailDataSet();
            if (ds == null || ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0) return null;
            DataRow row = ds.Tables[0].Rows[0];
            return row.RowState == DataRowState.Deleted ? null : row;
        }

        /// <summary>
        /// Reads the record from ModelDetail (MainDTO) and updates ConnectionText, so the record
        /// can still be shown after ModelDetail is dropped.
        /// </summary>
        public void BuildNetworkFromModelDetail()
        {
            ConnectivityDTO dto = ReadDetailDTO();
            if (dto != null) MainDTO = dto;
            UpdateConnectionText();
        }

        /// <summary>The record as ModelDetail's DataSet holds it now, else MainDTO (Nothing when neither exists).</summary>
        public ConnectivityDTO TryGetMainDTO()
        {
            return ReadDetailDTO() ?? MainDTO;
        }

        private ConnectivityDTO ReadDetailDTO()
        {
            DataRow row = DetailRow();
            if (row == null) return null;
            return Unique.CoreBase.DTO.Transfer.From.DataRow<ConnectivityDTO>(row);
        }

        /// <summary>
        /// Points the record at its assignment: the assignment's GUID goes into the record's
        /// AssignmentGUID (and, for a new record, into the state's "AssignmentGUID" entry the
        /// insert reads).
        /// </summary>
        public void UpdateAssignmentGuid()
        {
            if (AssignmentWrapper?.DTO == null || ModelDetail == null) return;
            Guid assignmentGuid = AssignmentWrapper.DTO.GUID;
            DataRow row = DetailRow();
            if (row != null && row.Table.Columns.Contains(ConnectivitySchema.FdAssignmentGUID))
            {
                object current = row[ConnectivitySchema.FdAssignmentGUID];
                if (current == DBNull.Value || !assignmentGuid.Equals(current))
                {
                    row[ConnectivitySchema.FdAssignmentGUID] = assignmentGuid;
                }
            }
            if (ModelDetail.HashTable.ContainsKey("AssignmentGUID") || IsNew)
            {
                ModelDetail.HashTable["AssignmentGUID"] = assignmentGuid;
            }
            if (MainDTO != null) MainDTO.AssignmentGUID = assignmentGuid;
        }

        /// <summary>A record is complete once it has its building and jack.</summary>
        public bool IsRecordComplete()
        {
            ConnectivityDTO dto = TryGetMainDTO();
            if (dto == null) return false;
            return dto.BuildingGUID != Guid.Empty && !string.IsNullOrWhiteSpace(dto.Jack);
        }

        public void UpdateConnectionText()
        {
            ConnectivityDTO dto = TryGetMainDTO();
            if (dto == null)
            {
                ConnectionText = IsNew ? "New connectivity" : string.Empty;
                return;
            }
            var parts = new List<string>();
            if (!string.IsNullOrWhiteSpace(dto.DirectoryBuildingName)) parts.Add(dto.DirectoryBuildingName.Trim());
            if (!string.IsNullOrWhiteSpace(dto.Floor)) parts.Add("Floor " + dto.Floor.Trim());
            if (!string.IsNullOrWhiteSpace(dto.Room)) parts.Add("Room " + dto.Room.Trim());
            if (!string.IsNullOrWhiteSpace(dto.Jack)) parts.Add("Jack " + dto.Jack.Trim());
            if (parts.Count == 0 && !string.IsNullOrWhiteSpace(dto.AlternateLocation)) parts.Add(dto.AlternateLocation.Trim());
            ConnectionText = parts.Count > 0 ? string.Join(", ", parts) : (IsNew ? "New connectivity" : string.Empty);
        }

        /// <summary>The record's DataSet and assignment are saved: their changes are accepted.</summary>
        public void AcceptChanges()
        {
            DetailDataSet()?.AcceptChanges();
            if (AssignmentWrapper != null)
            {
                AssignmentWrapper.IsNew = false;
                AssignmentWrapper.HasChanges = false;
            }
            HasChanges = false;
            BuildNetworkFromModelDetail();
        }

        public override string ToString()
        {
            return ConnectionText ?? string.Empty;
        }
    }
}
