/*
 * Post-change repair, chosen when the stored version compares below 4.0.15.32199, that moves
 * stored action and display keys from the Billable names to the EquipmentService names. It first
 * deletes ProfileActionAssoc rows whose profile no longer exists. It then rewrites action keys in
 * ProfileActionAssoc and deletes SystemMetadataMain rows keyed by an old action name. Last, it
 * rewrites display keys in DisplayCustomization, ProfileDisplayGroup and UserDisplayCustomization.
 * Each rename is an old-to-new pair in a dictionary, and each table is searched once per pair
 * using the old name followed by a dot.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using JALREREN.DL;
using Unique.CAIRS.Common.Schema;
using Unique.Meta.Util;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DTOCore;
using Unique.DTO.Utilities;
using Unique.Utilities.DataDictionary;
using Unique.Meta.DBSchema;
using Unique.DBCommandTools;
using Unique.Lib.Model.Display;
using Unique.Utilities.Search;

namespace Unique.CAIRS.Repairs.vALL
{
    public class RenameActionAndDisplayClasses:BaseConvertData
    {
        public override String NeededVersion { get { return "4.0.15.32199"; } }
        public override String ConversionName { get { return "Rename action and display classes"; } }
        public override Boolean SkipThisConversion { get { return false; } }
        public override IClsConvertData.RunBeforeOption RunBeforeSetting { get { return IClsConvertData.RunBeforeOption.OnlyAfter; } }

        /// <summary>
        /// The action dictionary has one more pair than the display dictionary,
        /// BillableItemGlobalChange, so display keys with that prefix are not renamed.
        /// </summary>
        public override void RunConversion(IConvertDataParams @params)
        {
            // Orphaned associations are deleted first, so the rename loop below never updates
            // them.
            RemovedMislinkedRecords();

            Dictionary<string, string> dictAction = new Dictionary<string, string>();
            AddRename(dictAction, "BillableCost", "EquipmentServiceMain");
            AddRename(dictAction, "BillableCostPricingHistory", "EquipmentServicePricingHistory");
            AddRename(dictAction, "BillableCostType", "EquipmentServiceType");
            AddRename(dictAction, "BillableCostSummaryList", "EquipmentServiceSummaryList");
            AddRename(dictAction, "BillableCostFlatList", "EquipmentServiceFlatList");
            AddRename(dictAction, "BillableItem", "EquipmentServiceItem");
            AddRename(dictAction, "BillableItemGlobalChange", "EquipmentServiceGlobalChange");
            AddRename(dictAction, "BilledAssignmentItem", "EquipmentServiceAssignedItem");
            RenameAllActions(dictAction);

            Dictionary<string, string> dictDisplay = new Dictionary<string, string>();
            AddRename(dictDisplay, "BillableCost", "EquipmentServiceMain");
            AddRename(dictDisplay, "BillableCostPricingHistory", "EquipmentServicePricingHistory");
            AddRename(dictDisplay, "BillableCostType", "EquipmentServiceType");
            AddRename(dictDisplay, "BillableCostSummaryList", "EquipmentServiceSummaryList");
            AddRename(dictDisplay, "BillableCostFlatList", "EquipmentServiceFlatList");
            AddRename(dictDisplay, "BillableItem", "EquipmentServiceItem");
            AddRename(dictDisplay, "BilledAssignmentItem", "EquipmentServiceAssignedItem");
            RenameAllDisplays(dictDisplay);
        }

        private void RemovedMislinkedRecords()
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                // Deletes associations whose ProfileGUID matches no GUID in Profile_Main; under
                // SQL NOT IN rules a row with a null ProfileGUID is not deleted.
                db.Delete<ProfileActionAssoc>("DELETE FROM ProfileActionAssoc WHERE ProfileGUID NOT IN (SELECT GUID FROM Profile_Main)");
            }
        }

        private void RenameAllActions(Dictionary<string, string> dictAction)
        {
            RenameAllActions_ProfileActionAssoc(dictAction);
            RenameAllActions_DeleteOldActionMetadata(dictAction);
        }

        /// <summary>
        /// Example: the pair BillableCost to EquipmentServiceMain searches ActionKey LIKE
        /// 'BillableCost.%', so BillableCost.Edit becomes EquipmentServiceMain.Edit.
        /// BillableCostType.Edit does not match, because the dot must follow the old name directly,
        /// and is left for its own pair.
        /// </summary>
        private void RenameAllActions_ProfileActionAssoc(Dictionary<string, string>dictAction)
        {
            DTO.Table.ProfileActionAssoc.SchemaName fn = new DTO.Table.ProfileActionAssoc.SchemaName();
            foreach (KeyValuePair<string, string> pair in dictAction)
            {
                DAODataCommand.ArgsBaseQueryInfo aGroup = DAODataCommand.ArgsBaseQueryInfo.NewWithLists();
                string actionToReplace = pair.Key + ".";
                aGroup.SearchGroup.AddItemToSearch(new Item(fn.FnActionKey(), "LIKE", actionToReplace + "%", DbType.String, ""));
                List<DTO.Table.ProfileActionAssoc.DTOBasic> listRemove = DAODataCommand.CommonQuery<DTO.Table.ProfileActionAssoc.DTOBasic>.List(aGroup);
                foreach(DTO.Table.ProfileActionAssoc.DTOBasic curr in listRemove)
                {
                    // Replace changes every occurrence of the old prefix in the key, not only the
                    // leading one. The order of pairs does not matter: every new name starts with
                    // EquipmentService, which no old prefix matches, so a renamed key is never
                    // picked up by a later pair.
                    curr.ActionKey = curr.ActionKey.Replace(actionToReplace, pair.Value + ".");
                    DAODataCommand.CommonTableQuery<DTO.Table.ProfileActionAssoc.DTOBasic>.Update(curr);
                }
            }
        }
        /// <summary>
        /// Matching rows are removed, not renamed. The search uses '=' on the metadata key, so only
        /// a key exactly equal to an old name plus a dot, such as BillableCost., is deleted.
        /// </summary>
        private void RenameAllActions_DeleteOldActionMetadata(Dictionary<string,string>dictAction) {
            DTO.Table.SystemMetadataMain.SchemaName fn = new DTO.Table.SystemMetadataMain.SchemaName();
            foreach (KeyValuePair<string, string> pair in dictAction)
            {
                DAODataCommand.ArgsBaseQueryInfo aGroup = DAODataCommand.ArgsBaseQueryInfo.NewWithLists();
                string actionToReplace = pair.Key + ".";
                aGroup.SearchGroup.AddItemToSearch(new Item(fn.FnMetadataKey(), "=", actionToReplace, DbType.String, ""));
                List<DTO.Table.SystemMetadataMain.DTOBasic> listRemove = DAODataCommand.CommonQuery<DTO.Table.SystemMetadataMain.DTOBasic>.List(aGroup);
                foreach (DTO.Table.SystemMetadataMain.DTOBasic curr in listRemove)
                {
                    DAODataCommand.CommonTableQuery<DTO.Table.SystemMetadataMain.DTOBasic>.Delete(curr);
                }
            }
        }

        /// <summary>
        /// The three display tables are handled in turn, each searched with the same LIKE prefix
        /// pattern used for actions.
        /// </summary>
        private void RenameAllDisplays(Dictionary<string, string> dictDisplay)
        {
            RenameAllDisplays_DisplayCustomization(dictDisplay);
            RenameAllDisplays_ProfileDisplayGroup(dictDisplay);
            RenameAllDisplays_UserDisplayCustomization(dictDisplay);
        }

        private void RenameAllDisplays_DisplayCustomization(Dictionary<string, string> dictDisplay)
        {
            DTO.Table.DisplayCustomization.SchemaName fn = new DTO.Table.DisplayCustomization.SchemaName();
            // One StandardUpdate object serves every pair and is disposed only after all pairs are
            // processed.
            using (DAODataCommand.StandardUpdate<DTO.Table.DisplayCustomization.DTOBasic> standardUpdateObj = new DAODataCommand.StandardUpdate<DTO.Table.DisplayCustomization.DTOBasic>())
            {
                foreach (KeyValuePair<string, string> pair in dictDisplay)
                {
                    DAODataCommand.ArgsBaseQueryInfo aGroup = DAODataCommand.ArgsBaseQueryInfo.NewWithLists();
                    string fieldToReplace = pair.Key + ".";
                    aGroup.SearchGroup.AddItemToSearch(new Item(fn.FnDisplayKey(), "LIKE", fieldToReplace + "%", DbType.String, ""));
                    List<DTO.Table.DisplayCustomization.DTOBasic> listRemove = DAODataCommand.CommonQuery<DTO.Table.DisplayCustomization.DTOBasic>.List(aGroup);
                    foreach (DTO.Table.DisplayCustomization.DTOBasic curr in listRemove)
                    {
                        DTO.Table.DisplayCustomization.DTOBasic newObj = curr.Copy();
                        newObj.DisplayKey = curr.DisplayKey.Replace(fieldToReplace, pair.Value + ".");
                        // The changed copy is passed together with the untouched original, whereas
                        // ProfileDisplayGroup rows are edited and updated in place.
                        standardUpdateObj.Update(newObj, curr);
                    }
                }
            }
        }

        private void RenameAllDisplays_ProfileDisplayGroup(Dictionary<string, string> dictDisplay)
        {
            DTO.Table.ProfileDisplayGroup.SchemaName fn = new DTO.Table.ProfileDisplayGroup.SchemaName();
            foreach (KeyValuePair<string, string> pair in dictDisplay)
            {
                DAODataCommand.ArgsBaseQueryInfo aGroup = DAODataCommand.ArgsBaseQueryInfo.NewWithLists();
                string fieldToReplace = pair.Key + ".";
                aGroup.SearchGroup.AddItemToSearch(new Item(fn.FnDisplayKey(), "LIKE", fieldToReplace + "%", DbType.String, ""));
                List<DTO.Table.ProfileDisplayGroup.DTOBasic> listRemove = DAODataCommand.CommonQuery<DTO.Table.ProfileDisplayGroup.DTOBasic>.List(aGroup);
                foreach (DTO.Table.ProfileDisplayGroup.DTOBasic curr in listRemove)
                {
                    curr.DisplayKey = curr.DisplayKey.Replace(fieldToReplace, pair.Value + ".");
                    DAODataCommand.CommonTableQuery<DTO.Table.ProfileDisplayGroup.DTOBasic>.Update(curr);
                }
            }
        }

        private void RenameAllDisplays_UserDisplayCustomization(Dictionary<string, string> dictDisplay)
        {
            DTO.Table.UserDisplayCustomization.SchemaName fn = new DTO.Table.UserDisplayCustomization.SchemaName();
            using (DAODataCommand.StandardUpdate<DTO.Table.UserDisplayCustomization.DTOBasic> standardUpdateObj = new DAODataCommand.StandardUpdate<DTO.Table.UserDisplayCustomization.DTOBasic>())
            {
                foreach (KeyValuePair<string, string> pair in dictDisplay)
                {
                    DAODataCommand.ArgsBaseQueryInfo aGroup = DAODataCommand.ArgsBaseQueryInfo.NewWithLists();
                    string fieldToReplace = pair.Key + ".";
                    aGroup.SearchGroup.AddItemToSearch(new Item(fn.FnDisplayKey(), "LIKE", fieldToReplace + "%", DbType.String, ""));
                    List<DTO.Table.UserDisplayCustomization.DTOBasic> listRemove = DAODataCommand.CommonQuery<DTO.Table.UserDisplayCustomization.DTOBasic>.List(aGroup);
                    foreach (DTO.Table.UserDisplayCustomization.DTOBasic curr in listRemove)
                    {
                        // Same copy-and-original update as in DisplayCustomization, applied to
                        // per-user display keys.
                        DTO.Table.UserDisplayCustomization.DTOBasic newObj = curr.Copy();
                        newObj.DisplayKey = curr.DisplayKey.Replace(fieldToReplace, pair.Value + ".");
                        standardUpdateObj.Update(newObj, curr);
                    }
                }
            }
        }

        /// <summary>
        /// Dictionary.Add throws ArgumentException on a repeated key, so each old name may appear
        /// only once per dictionary.
        /// </summary>
        private void AddRename(Dictionary<string, string>dict, string oldName, string newName)
        {
            dict.Add(oldName, newName);
        }
    }
}
