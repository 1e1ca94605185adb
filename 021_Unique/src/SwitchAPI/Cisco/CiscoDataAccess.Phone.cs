using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.SwitchAPI.Foundation;
using Unique.Utilities;
using PhoneDTO = Unique.DTO.Table.CiscoPhone.DTOBasic;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// The Cisco phone screens' calls (018 CiscoPhone): each one finds the phone's switch and its AXL
    /// connection; the AXL conversation itself stops at the device, which can't be reached from this
    /// build, so no CAIRS record is changed without the switch.
    /// </summary>
    public static partial class CiscoDataAccess
    {
        /// <summary>The phone in "GUID", as the switch holds it.</summary>
        public static MasterSwitchSummaryData LoadExistingPhone(ModelState modelState)
        {
            throw SwitchNotReachable(ConnectionOfPhone(GuidHelper.ObjectToGuid(modelState.HashTable["GUID"])));
        }

        /// <summary>A new phone's settings as the switch in "SwitchGUID" proposes them.</summary>
        public static MasterSwitchSummaryData LoadPhoneTemplate(ModelState modelState)
        {
            throw SwitchNotReachable(CiscoSwitchConnectionDTO.LoadBySwitchGuid(GuidHelper.ObjectToGuid(modelState.HashTable["SwitchGUID"])));
        }

        /// <summary>Adds the phone of the model (CiscoDTO.GetFirst) to its switch, then records it on the assignment.</summary>
        public static PhoneDTO AddNewPhone(ModelState modelState, MasterSwitchSummaryData masterSummary, Guid assignmentGuid)
        {
            PhoneDTO phone = CiscoDTO.GetFirst(modelState);
            if (phone == null)
                throw new UniqueException("The model holds no Cisco phone to add.");
            throw SwitchNotReachable(CiscoSwitchConnectionDTO.LoadBySwitchGuid(phone.SwitchGUID));
        }

        /// <summary>Sends the changes from originalPhone to phone to the phone's switch, then saves them.</summary>
        public static void UpdatePhone(PhoneDTO originalPhone, PhoneDTO phone, ModelState modelState, MasterSwitchSummaryData masterSummary)
        {
            throw SwitchNotReachable(CiscoSwitchConnectionDTO.LoadBySwitchGuid(phone.SwitchGUID));
        }

        /// <summary>Removes the phone in "GUID" from its switch, then from CAIRS; returns the removed phone.</summary>
        public static PhoneDTO DeletePhone(ModelState modelState)
        {
            throw SwitchNotReachable(ConnectionOfPhone(GuidHelper.ObjectToGuid(modelState.HashTable["GUID"])));
        }

        /// <summary>The detail of one item of a phone's switch summary, read from the switch of the phone in "GUID".</summary>
        public static void LoadSummaryItemDetail(ModelState modelState, SwitchSummaryItem item)
        {
            throw SwitchNotReachable(ConnectionOfPhone(GuidHelper.ObjectToGuid(modelState.HashTable["GUID"])));
        }

        /// <summary>The AXL connection of the switch of a CAIRS Cisco phone.</summary>
        public static DTO.Table.SwitchConnection.DTOBasic ConnectionOfPhone(Guid phoneGuid)
        {
            PhoneDTO phone = CommonQuery<PhoneDTO>.TrySingle(phoneGuid);
            if (phone == null)
                throw new UniqueException("No Cisco phone " + phoneGuid + " is recorded.");
            return CiscoSwitchConnectionDTO.LoadBySwitchGuid(phone.SwitchGUID);
        }
    }
}
