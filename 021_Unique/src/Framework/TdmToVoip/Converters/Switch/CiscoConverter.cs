using System;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Cisco;
using Unique.SwitchAPI.Foundation;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;
using Unique.Utilities;
using Actions = Unique.CAIRS.Common.Actions;
using CiscoPhoneFields = Unique.Lib.Model.Constant.CiscoPhone;
using PhoneDTO = Unique.DTO.Table.CiscoPhone.DTOBasic;

namespace Unique.Framework.TdmToVoip.Converters.Switch
{
    /// <summary>
    /// Converts a TDM set to a phone on a Cisco Unified Communications Manager switch, as the Cisco
    /// phone detail form does for one set: the association set gives the CiscoPhone row (merged into
    /// an existing phone's record) and the first line's number, the phone is read from the switch
    /// (its template for a new phone) and sent back with them through AXL.
    /// </summary>
    public class CiscoConverter : ConverterBase
    {
        public CiscoConverter(UserPrivileges privs) : base(privs)
        {
        }

        public override void Convert()
        {
            var ms = new ModelState(Actions.TdmToVoipConversion.GetAssociatedCiscoData);
            ms.HashTable["TdmToVoipData"] = Transferer;
            var associations = JsonConvert.DeserializeObject<CiscoAssociatedList>((string)CiscoBuildActions.DoTdmToVoipAssociationsForCisco(ref ms));
            AddFieldWarnings(associations.ERRORS);

            bool existing = Transferer.UpdateExistingSet;
            PhoneDTO original = null, phone = associations.CiscoPhone;
            if (existing)
            {
                original = CommonQuery<PhoneDTO>.Single(Transferer.VoipData.ExistingMainGuid);
                phone = CommonQuery<PhoneDTO>.Single(Transferer.VoipData.ExistingMainGuid);
                // As the detail form: the CUCM, site and model of the existing phone stay.
                MergeIntoExistingRecord(phone, associations.CiscoPhone, associations, CiscoPhoneFields.Fields, "CUCMGUID", "SiteGUID", "PhoneModelGUID");
            }

            var phoneMs = new ModelState(existing ? Actions.CiscoPhone.Update : Actions.CiscoPhone.Insert);
            phoneMs.HashTable["SwitchGUID"] = Transferer.VoipData.SwitchGuid;
            phoneMs.HashTable["GUID"] = Transferer.VoipData.ExistingMainGuid;
            phoneMs.HashTable["DTOSingle"] = phone;
            // The switch conversation: the phone as the switch holds it, or its template for a new one.
            MasterSwitchSummaryData summary = existing ? CiscoDataAccess.LoadExistingPhone(phoneMs) : CiscoDataAccess.LoadPhoneTemplate(phoneMs);

            phoneMs.HashTable["SwitchSummaryItems"] = summary.Items;
            phoneMs.HashTable["NewVoipNumber"] = Transferer.VoipData.NewVoipNumber;
            CiscoBuildActions.DoInsertAssociatedDataIntoSet(ref phoneMs);
            if (existing)
                CiscoDataAccess.UpdatePhone(original, phone, phoneMs, summary);
            else
                Transferer.VoipData.ExistingMainGuid = CiscoDataAccess.AddNewPhone(phoneMs, summary, Guid.Empty).GUID;
        }

        protected override string AssignmentVoipSetColumn => "CiscoSetGUID";

        protected override void PointAssignmentAtVoipSet(Assignment assignment, Guid voipSetGuid)
        {
            assignment.CiscoSetGUID = voipSetGuid;
        }
    }
}
