using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.BulkImport.RecordType;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using ImportType = Unique.DTO.Table.BulkImportProject.ImportType;
using ProjectDTO = Unique.DTO.Table.BulkImportProject.DTOBasic;
using SwitchType = Unique.DTO.Table.Switch.SwitchType;

namespace Unique.Framework.BulkImport
{
    /// <summary>
    /// The save of a bulk import project's records (018 BulkImportRecord's INSERT and UPDATE,
    /// BulkImportProject's update of the pending records): it hands the work to the save manager
    /// of the project's kind of import, the one of its switch for a phone import (Standard_Set).
    /// </summary>
    public class BulkUploadSaveManager
    {
        /// <summary>
        /// Saves what the model carries: a batch of uploaded rows (a BulkUploadData under
        /// "CustomDTOValue", handed back there with its progress note), or the import records the
        /// user added or changed in the project's record grid (a DataSet under "DataSet", its
        /// first table the import table's rows).
        /// </summary>
        public static void Save(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            var data = p_modelState.HashTable["CustomDTOValue"] as BulkUploadData;
            if (data != null)
            {
                if (data.IsFromReport && (data.Row == null || data.Row.Count == 0))
                {
                    // The screen sends a report upload without rows: they would be the report's rows that
                    // its search picks, which nothing here reads.
                    throw new UniqueException("The rows of the " + data.ReportKey + " report were not sent; import them from a file.");
                }
                ForProject(data.Project, p_userPrivileges).Save(data);
                p_modelState.HashTable["CustomDTOValue"] = data;
                return;
            }
            var ds = p_modelState.HashTable["DataSet"] as DataSet;
            if (ds == null || ds.Tables.Count == 0 || ds.Tables[0].Rows.Count == 0)
            {
                throw new UniqueException("There are no import records to save.");
            }
            DataTable edited = ds.Tables[0];
            ProjectDTO project = CommonQuery<ProjectDTO>.TrySingle(ProjectGuidOf(edited));
            if (project == null)
            {
                throw new UniqueException("Required project data not available.  Unable to save import data.");
            }
            ForProject(project, p_userPrivileges).SaveEdited(edited, project);
        }

        /// <summary>
        /// After the project (its row, settings or import files) changed: checks its pending import
        /// records against the project as it now stands (the project under "GUID").
        /// </summary>
        public static void UpdateAfterProjectChange(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            ProjectDTO project = CommonQuery<ProjectDTO>.TrySingle(GuidHelper.ObjectToGuid(p_modelState.HashTable["GUID"]));
            if (project == null)
            {
                throw new UniqueException("Required project data not available.  Unable to update import data.");
            }
            ForProject(project, p_userPrivileges).CheckPendingRecords(project);
        }

        /// <summary>The project of the grid's records (their BulkImportProjectGUID).</summary>
        private static Guid ProjectGuidOf(DataTable edited)
        {
            foreach (DataRow row in edited.Rows)
            {
                if (row.RowState == DataRowState.Deleted || !edited.Columns.Contains("BulkImportProjectGUID")) continue;
                Guid guid = GuidHelper.ObjectToGuid(row["BulkImportProjectGUID"]);
                if (guid != Guid.Empty) return guid;
            }
            return Guid.Empty;
        }

        /// <summary>The save manager of the project's kind of import.</summary>
        private static IBulkUploadSaveManager ForProject(ProjectDTO project, UserPrivileges userPrivileges)
        {
            switch ((ImportType)project.ImportType)
            {
                case ImportType.None:
                    throw new UniqueException("Please select an import type.");
                case ImportType.Standard_Set:
                    return ForSwitch(project, userPrivileges);
                case ImportType.Cell_Phone:
                    return new BulkUploadSaveManagerByType<Unique.DTO.Table.BulkImportCellPhone.DTOBasic, Unique.DTO.Table.BulkImportCellPhone.SchemaName>(userPrivileges);
                case ImportType.Hardware:
                    return new BulkUploadSaveManagerByType<Unique.DTO.Table.BulkImportHardware.DTOBasic, Unique.DTO.Table.BulkImportHardware.SchemaName>(userPrivileges);
                case ImportType.Standard_Directory:
                    return new BulkUploadSaveManagerByType<Unique.DTO.Table.BulkImportStandardDirectory.DTOBasic, Unique.DTO.Table.BulkImportStandardDirectory.SchemaName>(userPrivileges);
                case ImportType.Circuit:
                    return new BulkUploadSaveManagerByType<Unique.DTO.Table.BulkImportCircuit.DTOBasic, Unique.DTO.Table.BulkImportCircuit.SchemaName>(userPrivileges);
                case ImportType.Order_or_Trouble:
                    return new BulkUploadSaveManagerByType<Unique.DTO.Table.BulkImportWorkOrder.DTOBasic, Unique.DTO.Table.BulkImportWorkOrder.SchemaName>(userPrivileges);
                default:
                    throw new UniqueException("The import type " + project.ImportType + " is not known.");
            }
        }

        /// <summary>
        /// The save manager of the phones of the switch that the project's standard set defaults
        /// name: Cisco (Unified Communications Manager) or CALTETIX 3C.
        /// </summary>
        private static IBulkUploadSaveManager ForSwitch(ProjectDTO project, UserPrivileges userPrivileges)
        {
            var setDefault = CommonQuery<Unique.DTO.Table.BulkImportProjectStandardSetDefault.DTOBasic>.TrySingle(project.GUID, "BulkImportProjectGUID");
            var switchDTO = setDefault == null ? null : CommonQuery<Unique.DTO.Table.Switch.DTOBasic>.TrySingle(setDefault.SwitchGUID);
            if (switchDTO == null)
            {
                throw new UniqueException("Please select a switch to import phones, which can be found under Standard Set Default Values in Import-Specific Settings.");
            }
            switch ((SwitchType)switchDTO.SwitchType)
            {
                case SwitchType.Unified_Communications_Manager:
                    return new BulkUploadSaveManagerCisco(userPrivileges);
                case SwitchType.CALTETIX_3C:
                    return new BulkUploadSaveManagerBySwitch<Unique.DTO.Table.BulkImportCALTETIX3CPhone.DTOBasic, Unique.DTO.Table.BulkImportCALTETIX3CPhone.SchemaName>(userPrivileges);
                default:
                    throw new UniqueException("The selected switch type does not currently support bulk phone import.");
            }
        }
    }
}
