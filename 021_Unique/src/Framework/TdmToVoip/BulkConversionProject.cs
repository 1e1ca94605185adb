/*
 * Turns a batch of TDM-to-VoIP project rows into per-row transfer objects and runs the bulk
 * conversion over them, chosen by the action key on a ModelState. The steps pass state through
 * ms.HashTable. LinkTdmDataWithTransferObjects reads DTOList and the switch and association-set
 * GUIDs, then writes SwitchType and the TdmToVoipData dictionary. DoBulkConversion reads those,
 * along with ProjectGUID and an optional Password. For each row, a DataSet of the old set's
 * devices, buttons and old number/port is wrapped in a Cisco or AS5300 transferer chosen by the
 * target switch type.
 */
namespace Unique.Framework.TdmToVoip
{
    using Lib.Model.Display;
    using Lib.Model.Display.TdmToVoip;
    using SwitchAPI.Foundation.Switch.TdmToVoipConversion;
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Diagnostics;
    using System.Linq;
    using Unique.CoreBase.DTO.Transfer;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using SwitchType = Unique.DTO.Table.Switch.SwitchType;
    using Switch = Unique.Lib.Model.Display.Switch;
    using DTOSpecializedSwitchFields = Unique.DTO.Table.SpecializedSwitchFields.DTOBasic;
    using DTOSetButton = Unique.DTO.View.ConfiguredSetButton.DTOBasic;
    using DTOSetDevice = Unique.DTO.View.ConfiguredSetDevice.DTOBasic;
    using DTOBasic = Unique.DTO.View.TdmToVoipProjectItemsAllData.DTOBasic;
    using Unique.Framework.Security.Model;
    using Unique.Utilities;

    public class BulkConversionProject
    {
        /// <summary>
        /// Dispatches on ms.ActionKey, and any key not listed throws. The bulk case must run in
        /// this order: the project's non-warning errors are cleared, then the transfer objects and
        /// SwitchType are placed in the hash table, and only then can DoBulkConversion read them.
        /// </summary>
        public static void LoadActions(ref ModelState ms, UserPrivileges p_coreUser)
        {
            switch(ms.ActionKey)
            {
                case "TdmToVoipConversionBulk.LIST.GetVoipSwitchType":
                    ms.HashTable["SwitchType"] = GetVoipSwitchType(ms.HashTable["SwitchGUID"].ObjectToGuid());
                    break;
                case "TdmToVoipConversionBulk.UPDATE.LinkTdmDataWithTransferObjects":
                    LinkTdmDataWithTransferObjects(ms);
                    break;
                case "TdmToVoipConversionBulk.UPDATE.DoBulkConversion":
                    ClearFailedItemsTableForThisSession(ms);
                    LinkTdmDataWithTransferObjects(ms);                                            
                    DoBulkConversion(ms, p_coreUser);
                    break;
                default:
                    throw new Exception("Unhandled action in TDM to Voip");
            }
        }
        /// <summary>
        /// Hands the prepared transfer dictionary, target switch type, project and optional default
        /// password to a TdmToVoipBulkLoader, runs the conversion and records its duration. It
        /// expects TdmToVoipData and SwitchType to be in the hash table already, since the casts
        /// read them directly.
        /// </summary>
        private static void DoBulkConversion(ModelState ms, UserPrivileges privs)
        {
            var loader = new TdmToVoipBulkLoader(privs);

            loader.ProjectGuid = ms.HashTable["ProjectGUID"].ObjectToGuid();
            loader.TransferList = (Dictionary<Guid, TdmToVoipBase>)ms.HashTable["TdmToVoipData"];
            loader.ToSwitchType = (SwitchType)ms.HashTable["SwitchType"];
            // Password is optional; when the key is absent, the loader's
            // DefaultPasswordForAllNewSets is not assigned here.
            if(ms.HashTable.Contains("Password")) loader.DefaultPasswordForAllNewSets = ms.HashTable["Password"].ToString();
            loader.UpdateLogger();
            var stopW = new Stopwatch();
            stopW.Start();
            loader.DoConversion();            
            stopW.Stop();
            // Integer division of the long millisecond count truncates to whole seconds, so 2,999
            // ms is recorded as 2.
            loader.UpdateConversionTimeAndCount(stopW.ElapsedMilliseconds / 1000);
        }

        /// <summary>
        /// Builds one TdmToVoipBase per DTO row, keyed by the row GUID, and stores the dictionary
        /// under TdmToVoipData. Association items and spreadsheet lookups for both the new and the
        /// existing association set are loaded once before the loop. Each row then picks one pair
        /// by its ConvertToExistingVoIPNumber flag.
        /// </summary>
        internal static void LinkTdmDataWithTransferObjects(ModelState ms)
        {
            var dtoList = (List<DTOBasic>)ms.HashTable["DTOList"];
            var transferDict = new Dictionary<Guid, TdmToVoipBase>();

            var toSwitchGuid = ms.HashTable["ToSwitchGUID"].ObjectToGuid();
            var fromSwitchGuid = ms.HashTable["FromSwitchGUID"].ObjectToGuid();
            var assocSetGuidNew = ms.HashTable["AssociationSetGuidForNew"].ObjectToGuid();
            var assocSetGuidExisting = ms.HashTable["AssociationSetGuidForExisting"].ObjectToGuid();
            var tdmToVoipMatrixNew = TdmToVoipBase.LoadItemsByAssociationSet(assocSetGuidNew);
            var tdmToVoipMatrixExisting = TdmToVoipBase.LoadItemsByAssociationSet(assocSetGuidExisting);
            var spreadsheetItemsNew = TdmToVoipBase.LoadSpreadSheetItemsByAssociationSet(assocSetGuidNew);
            var spreadsheetItemsExisting = TdmToVoipBase.LoadSpreadSheetItemsByAssociationSet(assocSetGuidExisting);
            
            // The switch type is also written back to the hash table, because DoBulkConversion
            // reads SwitchType from there after this method returns.
            var voipSwitchType = GetVoipSwitchType(toSwitchGuid);
            ms.HashTable["SwitchType"] = voipSwitchType;
            // Loaded once for the whole batch: a map from directory number to the phone GUID
            // already on the target switch, used to link each row's new number to an existing VoIP
            // set.
            var existingVoipNumbers = GetVoIPDnList(voipSwitchType, toSwitchGuid);
            for(int i = 0; i < dtoList.Count(); i++)
            {
                var rowData = dtoList[i];

                TdmToVoipBase transferer = BuildTransferObject(rowData, voipSwitchType: voipSwitchType);
                
                transferer.VoipData.NewVoipNumber = rowData.NewNumber;
                // True only when the number changes, e.g. OldNumber 1000 and NewNumber 2000 gives
                // true, while equal strings give false.
                transferer.VoipNumberDiffThanTdm = rowData.NewNumber != rowData.OldNumber;
                transferer.UpdateAssignmentRecord = rowData.CopyFacilities;
                transferer.UpdateExistingSet = rowData.ConvertToExistingVoIPNumber;
                // The TDM primary number is set to the new number here; the old number was already
                // placed in the DataSet's specialized-fields row when BuildTransferObject ran.
                transferer.TdmData.PrimaryNumber = rowData.NewNumber;
                transferer.CopyAccountingInfo = rowData.CopyAccounting;
                transferer.MoveEquipmentInfo = rowData.MoveEquipment;
                transferer.AssocSet.AssociationItems = SetCorrectAssociationSet(rowData.ConvertToExistingVoIPNumber, tdmToVoipMatrixNew, tdmToVoipMatrixExisting);
                transferer.AssocSet.SpreadsheetLookupItems = SetCorrectSpreadsheetItems(rowData.ConvertToExistingVoIPNumber, spreadsheetItemsNew, spreadsheetItemsExisting);
                transferer.VoipData.SwitchGuid = toSwitchGuid;
                // Guid.Empty when the new number is not present on the target switch.
                transferer.VoipData.ExistingMainGuid = GetVoIPGuid(existingVoipNumbers, rowData.NewNumber);
                // Dictionary.Add throws if two rows share a GUID, so row GUIDs must be unique
                // within DTOList.
                transferDict.Add(rowData.GUID, transferer);
            }
            ms.HashTable["TdmToVoipData"] = transferDict;
        }

        private static void ClearFailedItemsTableForThisSession(ModelState ms)
        {
            // Deletes rows with Warning_Only = 0 for every item belonging to the project, so only
            // warnings from earlier runs remain before the new conversion.
            var projectGuid = (Guid)ms.HashTable["ProjectGUID"];
            string condition = "WHERE TDMToVoipProjectErrors.ProjectItemGuid IN(SELECT TDMToVoipProjectItems.GUID FROM TDMToVoipProjectItems WHERE TDMToVoipProjectItems.ProjectGuid = @0) AND TDMToVoipProjectErrors.Warning_Only = @1";
            TDMToVoipProjectError.Delete(condition, projectGuid, 0);
        }

        /// <summary>
        /// Returns the target switch's phone GUID for newNumber, or Guid.Empty when the number is
        /// not a key.
        /// </summary>
        private static Guid GetVoIPGuid(Dictionary<string,Guid> toSwitchDnList, string newNumber)
        {
            if (toSwitchDnList.ContainsKey(newNumber))
            {
                return toSwitchDnList[newNumber];
            } else
               return Guid.Empty;
        }

        /// <summary>
        /// Picks the number list for the target switch type, passing an empty filter string. Any
        /// switch type other than the two handled returns null.
        /// </summary>
        private static Dictionary<string, Guid> GetVoIPDnList(SwitchType swType, Guid switchGuid)
        {
            switch (swType)
            {
                case SwitchType.Unified_Communications_Manager:
                    return GetCiscoNumbers(CiscoPhoneNumberList.GetCiscoDnList(switchGuid, ""));
                case SwitchType.AS5300:
                    return GetAs5300Numbers(As5300PhoneNumberList.GetAs5300DnList(switchGuid, ""));
                default:
                    return null;
            }
        }

        /// <summary>
        /// Maps AS5300 user directory numbers to phone GUIDs; Dictionary.Add throws if the list
        /// repeats a number.
        /// </summary>
        private static Dictionary<string,Guid> GetAs5300Numbers(List<As5300PhoneNumberList> list)
        {
            var dict = new Dictionary<string, Guid>();
            for(int i=0; i < list.Count();i++)
            {
                var row = list[i];
                dict.Add(row.UserDirectoryNumber, row.As5300PhoneGUID);
            }
            return dict;
        }
        /// <summary>
        /// Maps Cisco directory numbers to phone GUIDs. A number appearing on several rows keeps
        /// the GUID of the last one, so duplicates never throw here.
        /// </summary>
        private static Dictionary<string, Guid> GetCiscoNumbers(List<CiscoPhoneNumberList> list)
        {
            var dict = new Dictionary<string, Guid>();
            for (int i = 0; i < list.Count(); i++)
            {
                var row = list[i];
                if (dict.ContainsKey(row.DirectoryNumber))
                {
                    dict[row.DirectoryNumber] = row.CiscoPhoneGUID;
                }
                else
                {
                    dict.Add(row.DirectoryNumber, row.CiscoPhoneGUID);
                }
            }
            return dict;
        }

        /// <summary>
        /// Returns the existing-set lookup items when the row converts onto an existing VoIP
        /// number, otherwise the new-set items. The same list instance is shared by every row that
        /// picks it.
        /// </summary>
        private static List<TDMToVoipLookupItem> SetCorrectSpreadsheetItems(bool existing, List<TDMToVoipLookupItem> itemsNew, List<TDMToVoipLookupItem> itemsExisting)
        {
            if (existing)
                return itemsExisting;
            return itemsNew;
        }

        /// <summary>
        /// Same choice as SetCorrectSpreadsheetItems, applied to association items.
        /// </summary>
        private static List<TDMToVoipAssociationItem> SetCorrectAssociationSet(bool existing, List<TDMToVoipAssociationItem> assocSetNew, List<TDMToVoipAssociationItem> assocSetExisting)
        {
            if (existing)
                return assocSetExisting;
            return assocSetNew;
        }

        /// <summary>
        /// Reads the switch row by GUID and casts its Switch_Type value to the SwitchType enum.
        /// </summary>
        private static SwitchType GetVoipSwitchType(Guid switchGuid)
        {
            var voipSwitch = Switch.FirstOrDefault("WHERE GUID = @0", switchGuid);
            return (SwitchType)voipSwitch.Switch_Type;
        }

        /// <summary>
        /// Builds the TDM DataSet from the row's SetMainGuid and old number/port, then wraps it in
        /// the transferer class for the target switch.
        /// </summary>
        private static TdmToVoipBase BuildTransferObject(DTOBasic dtoAllData, SwitchType voipSwitchType)
        {
            var tdmDs = BuildTdmDataSet(setMainGuid: dtoAllData.SetMainGuid, dtoAllData: dtoAllData);

            // Build specific class depending on TargetSwitchType
            var transferer = GetTransObjFromSwitchType(voipSwitchType, tdmDs);
            return transferer;
        }

        /// <summary>
        /// Adds three tables in this order: devices whose GUID equals setMainGuid, buttons whose
        /// SetGUID equals it, and one specialized-fields row.
        /// </summary>
        private static DataSet BuildTdmDataSet(Guid setMainGuid, DTOBasic dtoAllData)
        {
            var ds = new DataSet();
            To.AddDataTable(ds, CommonQuery<DTOSetDevice>.List(setMainGuid, "GUID"));
            To.AddDataTable(ds, CommonQuery<DTOSetButton>.List(setMainGuid, "SetGUID"));
            To.AddDataTable(ds, DoSpecializedSwitchFields(dtoAllData));

            return ds;
        }

        /// <summary>
        /// A single-row list carrying the TDM set's old primary number and old port.
        /// </summary>
        private static List<DTOSpecializedSwitchFields> DoSpecializedSwitchFields(DTOBasic dtoAllData)
        {
            var list = new List<DTOSpecializedSwitchFields>();
            var dtoSpec = new DTOSpecializedSwitchFields();
            dtoSpec.PrimaryDN = dtoAllData.OldNumber;
            dtoSpec.CurrentPort = dtoAllData.OldPort;
            list.Add(dtoSpec);
            return list;
        }

        /// <summary>
        /// Unified_Communications_Manager gets TdmToCisco and AS5300 gets TdmToAs5300; any other
        /// type yields null.
        /// </summary>
        private static TdmToVoipBase GetTransObjFromSwitchType(SwitchType voipSwitchType, DataSet ds)
        {
            switch (voipSwitchType)
            {
                case SwitchType.Unified_Communications_Manager:
                    return new TdmToCisco(ds);
                case SwitchType.AS5300:
                    return new TdmToAs5300(ds);
                default:
                    return null;
            }

        }

    }
}
