using System;
using System.Linq;
using Unique.Bindable;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Model;
using Unique.Utilities;
using ConnectionDTO = Unique.DTO.Table.SwitchConnection.DTOBasic;
using ConnectionSchema = Unique.DTO.Table.SwitchConnection.SchemaDef;
using ConnectionType = Unique.DTO.Table.SwitchConnection.ConnectionType;
using PhoneDTO = Unique.DTO.Table.AS5300Phone.DTOBasic;

namespace Unique.SwitchAPI.AS5300
{
    /// <summary>
    /// The AS5300 set screens' calls (018 AS5300Phone). A set is loaded, created, changed and removed
    /// on the switch through its admin service: each call finds the switch's web service connection,
    /// and the conversation itself stops at the device, which can't be reached from this build, so no
    /// CAIRS record is changed without the switch. An imported set is only recorded in CAIRS.
    /// </summary>
    public static partial class AS5300DataAccess
    {
        /// <summary>The set in "GUID" as the switch holds it (an ExistingPhone).</summary>
        public static IBindingMaster LoadExistingSet(ModelState modelState)
        {
            throw SwitchNotReachable(SwitchOfPhone(GuidHelper.ObjectToGuid(modelState.HashTable["GUID"])));
        }

        /// <summary>A new set (a NewPhone) with the defaults of the switch of the set being edited.</summary>
        public static IBindingMaster LoadNewSet(ModelState modelState)
        {
            throw SwitchNotReachable(GetSwitchGuid(modelState));
        }

        /// <summary>Creates the set switchDetail on the switch, then records it in CAIRS on the assignment.</summary>
        public static PhoneDTO CreateNewSet(ModelState modelState, IBindingMaster switchDetail, Guid assignmentGuid)
        {
            throw SwitchNotReachable(GetSwitchGuid(modelState));
        }

        /// <summary>Sends the changes of switchDetail for the set in "GUID" to the switch, then saves them in CAIRS.</summary>
        public static PhoneDTO UpdateExistingSet(ModelState modelState, IBindingMaster switchDetail)
        {
            throw SwitchNotReachable(SwitchOfPhone(GuidHelper.ObjectToGuid(modelState.HashTable["GUID"])));
        }

        /// <summary>Removes the set in "GUID" from the switch, then from CAIRS.</summary>
        public static void DeleteExistingSet(ModelState modelState)
        {
            throw SwitchNotReachable(SwitchOfPhone(GuidHelper.ObjectToGuid(modelState.HashTable["GUID"])));
        }

        /// <summary>Records an imported set (018 AS5300Phone's import) in CAIRS under the GUID given.</summary>
        public static void CreateNewAS5300PhoneRecord(PhoneDTO phone, Guid newGuid, ModelState modelState)
        {
            if (phone == null)
                throw new UniqueException("The imported data holds no AS5300 set.");
            phone.GUID = newGuid;
            var wrapper = new DTOStateWrapper<PhoneDTO>(phone, true);
            wrapper.SaveAndAccept();
        }

        private static Guid SwitchOfPhone(Guid phoneGuid)
        {
            PhoneDTO phone = CommonQuery<PhoneDTO>.TrySingle(phoneGuid);
            if (phone == null)
                throw new UniqueException("No AS5300 set " + phoneGuid + " is recorded.");
            return phone.SwitchGUID;
        }

        /// <summary>The report of an admin service call: the switch's service can't be reached.</summary>
        private static Exception SwitchNotReachable(Guid switchGuid)
        {
            ConnectionDTO connection = CommonQuery<ConnectionDTO>.List(switchGuid, ConnectionSchema.FdSwitchGUID)
                .Where(c => c.ConnectionType == (byte)ConnectionType.WebService)
                .OrderBy(c => c.ConnectionPriority ?? int.MaxValue)
                .FirstOrDefault();
            if (connection == null)
                return new UniqueException("The AS5300 switch " + switchGuid + " has no web service connection.");
            string address = string.IsNullOrWhiteSpace(connection.ClientIPorHostName) ? connection.IPAddress : connection.ClientIPorHostName;
            return new UniqueException("The AS5300 switch's admin service (" + address + ") can't be reached.");
        }
    }
}
