using System;
using System.Collections.ObjectModel;
using System.Linq;
using Unique.CAIRS.Common.SysSettings.ValueHelper;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Model;
using Unique.Framework.Connectivity.Model;
using Unique.Utilities;
using AssignmentDTO = Unique.DTO.Table.Assignment.DTOBasic;
using AssignmentSchema = Unique.DTO.Table.Assignment.SchemaDef;
using ConnectivityDTO = Unique.DTO.View.Connectivity.DTOBasic;
using ConnectivitySchema = Unique.DTO.View.Connectivity.SchemaDef;
using PortLinkDTO = Unique.DTO.Table.CrossNetworkDevicePort.DTOBasic;
using PortLinkSchema = Unique.DTO.Table.CrossNetworkDevicePort.SchemaDef;

namespace Unique.Framework.Connectivity.Data
{
    /// <summary>
    /// Loads the connectivity models on the server: the assignments of an item
    /// (LoadAssociation), the connectivity reached through a network device (LoadNetwork with a
    /// device) and the network device port links of the records (LoadNetwork).
    /// </summary>
    public static class ConnectivityLoader
    {
        /// <summary>
        /// The connectivity of the item the ModelState names: "AssignmentType" is the Assignment
        /// column holding the item's key (e.g. "StandardDirectoryGUID"; "GUID": the key is the
        /// assignment's own) and "GUID" the key. Each of its assignments becomes a record (in
        /// connection sequence order, without its connectivity DataSet yet). The model also goes
        /// into the ModelState's "ReturnValue", where the client reads it.
        /// </summary>
        public static MultipleConnectivityModel LoadAssociation(ModelState modelState)
        {
            string fieldName = StringManip.ObjectToString(modelState.HashTable["AssignmentType"]);
            Guid recordGuid = GuidHelper.ObjectToGuid(modelState.HashTable["GUID"]);
            if (string.IsNullOrEmpty(fieldName)) fieldName = AssignmentSchema.FdGUID;

            var model = new MultipleConnectivityModel
            {
                AssignmentFieldName = fieldName,
                RecordGuid = recordGuid,
            };
            if (MultipleConnectivityModel.IsStandardAssignmentField(fieldName))
            {
                model.StandardSetting = new ConnectivityForStandardSets();
            }

            if (recordGuid != Guid.Empty)
            {
                var assignments = CommonQuery<AssignmentDTO>.List(recordGuid, fieldName);
                foreach (AssignmentDTO dto in assignments.OrderBy(a => a.ConnectionSequence))
                {
                    model.ItemList.Add(new SingleConnectivityModel { AssignmentWrapper = new DTOStateWrapper<AssignmentDTO>(dto) });
                }
            }

            modelState.HashTable["ReturnValue"] = model;
            return model;
        }

        /// <summary>Loads, for every record of the model, the links of its cross connect to network device ports.</summary>
        public static void LoadNetwork(MultipleConnectivityModel model)
        {
            if (model == null) return;
            foreach (SingleConnectivityModel item in model.ItemList)
            {
                ConnectivityDTO main = item.TryGetMainDTO();
                if (main == null || main.GUID == Guid.Empty || item.IsNew)
                {
                    item.NetworkPortList.Clear();
                    continue;
                }
                item.NetworkPortList = CommonQuery<PortLinkDTO>.List(main.GUID, PortLinkSchema.FdCrossConnectGUID);
            }
            model.UpdateConnectionText();
        }

        /// <summary>
        /// Fills the model with the connectivity records that reach a network device (one record
        /// per Connectivity row on the device, with its assignment when it has one), then loads
        /// their port links.
        /// </summary>
        public static void LoadNetwork(MultipleConnectivityModel model, Guid networkDeviceGuid)
        {
            if (model == null) return;
            if (model.ItemList == null) model.ItemList = new ObservableCollection<SingleConnectivityModel>();
            if (networkDeviceGuid != Guid.Empty)
            {
                foreach (ConnectivityDTO row in CommonQuery<ConnectivityDTO>.List(networkDeviceGuid, ConnectivitySchema.FdNetworkDeviceGUID))
                {
                    var item = new SingleConnectivityModel { MainDTO = row };
                    if (row.AssignmentGUID.HasValue)
                    {
                        AssignmentDTO assignment = CommonQuery<AssignmentDTO>.TrySingle(row.AssignmentGUID);
                        if (assignment != null) item.AssignmentWrapper = new DTOStateWrapper<AssignmentDTO>(assignment);
                    }
                    model.ItemList.Add(item);
                }
            }
            model.SelectedItem = model.ItemList.FirstOrDefault();
            LoadNetwork(model);
        }
    }
}
