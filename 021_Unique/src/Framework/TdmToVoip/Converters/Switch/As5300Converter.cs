using System;
using Newtonsoft.Json;
using Unique.Bindable;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.AS5300;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;
using Unique.Utilities;
using Actions = Unique.CAIRS.Common.Actions;
using AS5300PhoneFields = Unique.Lib.Model.Constant.AS5300Phone;
using PhoneDTO = Unique.DTO.Table.AS5300Phone.DTOBasic;

namespace Unique.Framework.TdmToVoip.Converters.Switch
{
    /// <summary>
    /// Converts a TDM set to a set on an AS5300 switch, as the AS5300 detail form does for one set:
    /// the association set gives the AS5300Phone row (merged into an existing set's record) and the
    /// switch sections, the set is read from the switch (a new set's defaults) and sent back with
    /// them through its admin service; a new set takes the bulk run's default password.
    /// </summary>
    public class As5300Converter : ConverterBase
    {
        public As5300Converter(UserPrivileges privs) : base(privs)
        {
        }

        public override void Convert()
        {
            var ms = new ModelState(Actions.TdmToVoipConversion.GetAssociatedAs5300Data);
            ms.HashTable["TdmToVoipData"] = Transferer;
            string json = (string)As5300BuildActions.DoTdmToVoipAssociationsForAs5300(ref ms);
            var associations = JsonConvert.DeserializeObject<As5300AssociatedList>(json);
            AddFieldWarnings(associations.ERRORS);

            bool existing = Transferer.UpdateExistingSet;
            PhoneDTO phone = associations.As5300Phone;
            if (existing)
            {
                phone = CommonQuery<PhoneDTO>.Single(Transferer.VoipData.ExistingMainGuid);
                // As the detail form: the existing set keeps its identity, site and switch.
                MergeIntoExistingRecord(phone, associations.As5300Phone, associations, AS5300PhoneFields.Fields, "GUID", "SiteGUID", "SwitchGUID");
            }

            var setMs = new ModelState(existing ? Actions.AS5300Phone.Update : Actions.AS5300Phone.Insert);
            setMs.HashTable["SwitchGUID"] = Transferer.VoipData.SwitchGuid;
            setMs.HashTable["GUID"] = Transferer.VoipData.ExistingMainGuid;
            setMs.HashTable["DTOSingle"] = phone;
            // The switch conversation: the set as the switch holds it, or a new set's defaults.
            IBindingMaster detail = existing ? AS5300DataAccess.LoadExistingSet(setMs) : AS5300DataAccess.LoadNewSet(setMs);

            setMs.HashTable["Associations"] = json;
            setMs.HashTable["SwitchSummaryItems"] = detail;
            if (existing) setMs.HashTable["ExistingData"] = true;
            As5300BuildActions.DoInsertAssociatedDataIntoSet(ref setMs);
            if (existing)
            {
                AS5300DataAccess.UpdateExistingSet(setMs, detail);
            }
            else
            {
                setMs.HashTable["Password"] = Transferer.PasswordForNewVoipBuild;
                Transferer.VoipData.ExistingMainGuid = AS5300DataAccess.CreateNewSet(setMs, detail, Guid.Empty).GUID;
            }
        }

        protected override string AssignmentVoipSetColumn => "AS5300SetGUID";

        protected override void PointAssignmentAtVoipSet(Assignment assignment, Guid voipSetGuid)
        {
            assignment.AS5300SetGUID = voipSetGuid;
        }
    }
}
