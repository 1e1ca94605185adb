using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.TdmToVoip;
using Unique.Framework.TdmToVoipDAO;
using Unique.Lib.Model.Display;
using DTOSwitch = Unique.DTO.Table.Switch.DTOBasic;
using SwitchType = Unique.DTO.Table.Switch.SwitchType;
using BilledItemType = Unique.DTO.Table.BilledAssignment.ItemType;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// One TDM set on its way to a VoIP switch: the TDM data read from the set (TdmData), the VoIP
    /// target (VoipData), the association set that maps TDM fields to VoIP fields (AssocSet), the
    /// user's choices (new or existing VoIP set, copy facilities, copy accounting, move equipment)
    /// and the errors and warnings met on the way. The single conversion dialog and the bulk
    /// project both build one per set; each VoIP switch type derives its own.
    /// </summary>
    [Serializable]
    public abstract class TdmToVoipBase
    {
        protected TdmToVoipBase()
        {
            TdmData = new TdmInfo();
            VoipData = new VoipInfo();
            AssocSet = new AssociationSet();
            ErrorsAndWarnings = new List<ProjectError>();
        }

        protected TdmToVoipBase(DataSet tdmDs) : this()
        {
            TdmData = new TdmInfo(tdmDs);
            VoipData.NewVoipNumber = TdmData.PrimaryNumber;
        }

        #region Properties

        /// <summary>The type of the VoIP switches this conversion goes to.</summary>
        public abstract SwitchType VoipSwitchType { get; }

        public TdmInfo TdmData { get; set; }

        public VoipInfo VoipData { get; set; }

        public AssociationSet AssocSet { get; set; }

        /// <summary>Convert onto a set already on the VoIP switch (VoipData.ExistingMainGuid) instead of building a new one.</summary>
        public bool UpdateExistingSet { get; set; }

        /// <summary>Move the TDM set's facilities assignment to the VoIP set.</summary>
        public bool UpdateAssignmentRecord { get; set; }

        /// <summary>Copy the TDM number's billing accounts to the VoIP number.</summary>
        public bool CopyAccountingInfo { get; set; }

        /// <summary>Move the TDM number's billed equipment and services to the VoIP number.</summary>
        public bool MoveEquipmentInfo { get; set; }

        /// <summary>The VoIP number differs from the TDM number, so billing kept by number has to follow it.</summary>
        public bool VoipNumberDiffThanTdm { get; set; }

        public string BillingErrorMessage { get; set; }

        /// <summary>Password for a newly built VoIP set; empty leaves the switch's default.</summary>
        public string PasswordForNewVoipBuild { get; private set; } = string.Empty;

        public List<ProjectError> ErrorsAndWarnings { get; set; }

        /// <summary>The TDM number's billed assignment (Item_Type Number) found by BuildVoipBillingDataFromTdmRecord; null when it has none.</summary>
        public BilledAssignment TdmBilledAssignment { get; private set; }

        /// <summary>The TDM number's current billing accounts, copied to the VoIP number on save.</summary>
        public List<BilledAssignmentAccount> TdmBillingAccounts { get; private set; } = new List<BilledAssignmentAccount>();

        /// <summary>The TDM number's equipment and services, moved to the VoIP number on save when MoveEquipmentInfo is set.</summary>
        public List<EquipmentServiceAssignedItem> TdmEquipmentItems { get; private set; } = new List<EquipmentServiceAssignedItem>();

        #endregion

        #region Conversion choices

        public void SetVoipNumberDifferentThanTdmNumber()
        {
            VoipNumberDiffThanTdm = true;
        }

        /// <summary>
        /// A password given for all new sets of a bulk run applies only when this item builds a new
        /// VoIP set; an empty password leaves the one in place.
        /// </summary>
        public void SetPasswordForNewVoipBuilds(string password)
        {
            if (UpdateExistingSet || string.IsNullOrEmpty(password)) return;
            PasswordForNewVoipBuild = password;
        }

        #endregion

        #region Lookups

        /// <summary>The switches of this conversion's VoIP switch type, by name.</summary>
        public List<DTOSwitch> SwitchList()
        {
            return CommonQuery<DTOSwitch>.List()
                .Where(sw => sw.SwitchType == (byte)VoipSwitchType)
                .OrderBy(sw => sw.SwitchName)
                .ToList();
        }

        public LoadActions.AssociationSetsAndSwitchTypes GetAllAssociationSets()
        {
            return LoadActions.GetAllAssociationSets();
        }

        /// <summary>
        /// The phones on the named VoIP switch that carry the number (every phone when the number
        /// is empty), as the switch type's number list.
        /// </summary>
        public object GetDnList(string switchName, string number)
        {
            DTOSwitch voipSwitch = SwitchList().FirstOrDefault(sw => sw.SwitchName == switchName);
            Guid switchGuid = voipSwitch == null ? VoipData.SwitchGuid : voipSwitch.GUID;
            return LoadDnList(switchGuid, number ?? string.Empty);
        }

        protected abstract object LoadDnList(Guid switchGuid, string number);

        /// <summary>The items of an association set.</summary>
        public static List<TDMToVoipAssociationItem> LoadItemsByAssociationSet(Guid associationSetGuid)
        {
            return TDMToVoipAssociationItem.Fetch("WHERE TDMToVoipAssociationMainGuid = @0", associationSetGuid);
        }

        /// <summary>
        /// The rows of the spreadsheet lookup table linked to an association set; empty when the set
        /// has no lookup table.
        /// </summary>
        public static List<TDMToVoipLookupItem> LoadSpreadSheetItemsByAssociationSet(Guid associationSetGuid)
        {
            TDMToVoipAssociationMain assocMain = TDMToVoipAssociationMain.FirstOrDefault("WHERE GUID = @0", associationSetGuid);
            if (assocMain == null || !assocMain.LookupMainGuid.HasValue)
                return new List<TDMToVoipLookupItem>();
            return TDMToVoipLookupItem.Fetch("WHERE TDMToVoipLookupMainGuid = @0", assocMain.LookupMainGuid.Value);
        }

        #endregion

        #region Billing

        /// <summary>
        /// Reads what the VoIP number takes over of the TDM number's billing: the TDM number's
        /// billed assignment, its current accounts and, when MoveEquipmentInfo is set, its equipment
        /// and services. Nothing is read when accounting is not copied.
        /// </summary>
        public void BuildVoipBillingDataFromTdmRecord()
        {
            BillingErrorMessage = string.Empty;
            TdmBilledAssignment = null;
            TdmBillingAccounts = new List<BilledAssignmentAccount>();
            TdmEquipmentItems = new List<EquipmentServiceAssignedItem>();
            if (!CopyAccountingInfo) return;

            TdmBilledAssignment = GetNumberBilledAssignment(TdmData.OriginalPrimaryNumber);
            if (TdmBilledAssignment == null) return;

            TdmBillingAccounts = BilledAssignmentAccount.Fetch(
                "WHERE BilledAssignmentGUID = @0 AND (Billing_End_Date IS NULL OR Billing_End_Date >= @1)",
                TdmBilledAssignment.GUID, DateTime.Today);

            if (MoveEquipmentInfo)
                TdmEquipmentItems = EquipmentServiceAssignedItem.Fetch(
                    "WHERE BilledAssignmentGUID = @0 AND Delete_Date IS NULL", TdmBilledAssignment.GUID);
        }

        /// <summary>
        /// Gives the VoIP number the TDM number's accounts (new account rows starting today on the
        /// VoIP number's billed assignment, which is made when it has none) and moves the equipment
        /// read by BuildVoipBillingDataFromTdmRecord onto it. With endTdmAccounts the TDM number's
        /// accounts end today. When both numbers are the same there is one billed assignment and
        /// nothing to do.
        /// </summary>
        public bool SaveVoipAccounting(bool endTdmAccounts)
        {
            if (TdmBilledAssignment == null) return true;
            string voipNumber = VoipData.NewVoipNumber;
            if (string.IsNullOrEmpty(voipNumber) || voipNumber == TdmBilledAssignment.Item_Number_or_Name) return true;

            BilledAssignment voipBilledAssignment = GetNumberBilledAssignment(voipNumber);
            if (voipBilledAssignment == null)
            {
                voipBilledAssignment = new BilledAssignment
                {
                    Item_Number_or_Name = voipNumber,
                    Item_Type = (byte)BilledItemType.Number,
                    BuildingGUID = TdmBilledAssignment.BuildingGUID,
                    SiteGUID = TdmBilledAssignment.SiteGUID,
                    CustomerCodeGUID = TdmBilledAssignment.CustomerCodeGUID,
                    Install_Date = DateTime.Today
                };
                voipBilledAssignment.Insert();
            }

            foreach (BilledAssignmentAccount tdmAccount in TdmBillingAccounts)
            {
                var voipAccount = new BilledAssignmentAccount
                {
                    BilledAssignmentGUID = voipBilledAssignment.GUID,
                    ChargeType = tdmAccount.ChargeType,
                    SiteGUID = tdmAccount.SiteGUID,
                    SubscriberGUID = tdmAccount.SubscriberGUID,
                    OrganizationGUID = tdmAccount.OrganizationGUID,
                    BillingAccountGUID = tdmAccount.BillingAccountGUID,
                    Billing_Start_Date = DateTime.Today
                };
                voipAccount.Insert();

                if (endTdmAccounts)
                {
                    tdmAccount.Billing_End_Date = DateTime.Today;
                    tdmAccount.Update();
                }
            }

            foreach (EquipmentServiceAssignedItem item in TdmEquipmentItems)
            {
                item.BilledAssignmentGUID = voipBilledAssignment.GUID;
                item.Update();
            }
            return true;
        }

        /// <summary>The live billed assignment kept for a number (Item_Type Number); null when there is none.</summary>
        private static BilledAssignment GetNumberBilledAssignment(string number)
        {
            if (string.IsNullOrEmpty(number)) return null;
            return BilledAssignment.FirstOrDefault(
                "WHERE Item_Number_or_Name = @0 AND Item_Type = @1 AND Delete_Date IS NULL",
                number, (byte)BilledItemType.Number);
        }

        #endregion
    }
}
