using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Model;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using ButtonTable = Unique.DTO.Table.StandardButton;
using FeatureTable = Unique.DTO.Table.StandardFeature;
using ParameterTable = Unique.DTO.Table.StandardFeatureParameter;
using SetDeviceTable = Unique.DTO.Table.StandardSetDevice;
using SyncRequest = Unique.DTO.Table.SwitchSyncRequest;

namespace Unique.Framework.StandardDirectory.Model
{
    public partial class StandardSetModel
    {
        /// <summary>
        /// Server side (StandardSetDevice INSERT/UPDATE): saves the standard set the client sent
        /// ("StandardSetModel") in one transaction: the set row (with its change history), its
        /// buttons (new ones inserted, changed ones updated, dropped ones deleted with their
        /// features), the features of the set (JSON "StandardFeature" of the device detail model)
        /// and of each button with their parameter values, and the changed sync schedule. The
        /// device detail records and the directory records are saved by their own actions.
        /// </summary>
        public static StandardSetModel SaveFromModel(ModelState modelState, UserPrivileges user)
        {
            StandardSetModel model = GetModel(modelState);
            if (model?.SetTable == null)
            {
                throw new ApplicationException("There is no standard set to save.");
            }

            DTOStateWrapper<SetDeviceTable.DTOBasic> setWrapper = new DTOStateWrapper<SetDeviceTable.DTOBasic>();
            setWrapper.Initialize(model.SetTable, true);

            IDAOManager manager = DAOFactory.CreateGeneralDAOManager(null);
            using (IConnectionManager cnx = manager.CreateConnectionManager(ConnectionInitializationBehavior.BeginTransaction))
            {
                setWrapper.SaveWithHistory(user, cnx, true, model.IsNew);
                model.DTO = setWrapper.DTO;

                if (model.ButtonList != null)
                {
                    foreach (ButtonDataModel button in model.ButtonList)
                    {
                        SaveButton(button, cnx);
                    }
                }

                string deviceFeatures = StringManip.ObjectToString(model.DeviceDetailModel?.HashTable["StandardFeature"]);
                if (!string.IsNullOrEmpty(deviceFeatures))
                {
                    SaveFeatures(JsonConvert.DeserializeObject<FeatureSetDataModel>(deviceFeatures), false, cnx);
                }

                SaveSchedule(model.Schedule, user, cnx);

                cnx.CommitTransaction();
            }

            model.IsNew = false;
            modelState.HashTable["GUID"] = model.DTO.GUID;
            return model;
        }

        /// <summary>
        /// A dropped button goes with its features; a new one is inserted, a changed one updated.
        /// The button keeps the directory number assigned to it.
        /// </summary>
        private static void SaveButton(ButtonDataModel button, IConnectionManager cnx)
        {
            if (button?.DTO == null) return;

            if (button.IsDeleted)
            {
                if (button.IsNew) return;
                SaveFeatures(button.FeatureSet, true, cnx);
                new DTOStateWrapper<ButtonTable.DTOBasic>(button.DTO, false, true).SaveDTO(cnx);
                return;
            }

            Guid? directoryGUID = button.Directory?.DTO?.GUID;
            if (directoryGUID.HasValue && directoryGUID.Value != Guid.Empty) button.DTO.StandardDirectoryGUID = directoryGUID;

            if (button.IsNew || button.HasChanges)
            {
                new DTOStateWrapper<ButtonTable.DTOBasic>(button.DTO, button.IsNew, false).SaveDTO(cnx);
                button.IsNew = false;
            }
            SaveFeatures(button.FeatureSet, false, cnx);
        }

        /// <summary>
        /// Deletes the features removed from the set (or, with deleteAll, every saved feature of it),
        /// then inserts the new features and updates the changed ones with their parameter values.
        /// </summary>
        private static void SaveFeatures(FeatureSetDataModel featureSet, bool deleteAll, IConnectionManager cnx)
        {
            if (featureSet == null) return;

            List<FeatureDataModel> toDelete = new List<FeatureDataModel>(featureSet.DeletedFeatureList);
            if (deleteAll) toDelete.AddRange(featureSet.Features);
            foreach (FeatureDataModel feature in toDelete)
            {
                if (feature.IsNew || feature.DTO == null) continue;
                foreach (FeatureParameterDataModel parameter in feature.Parameters)
                {
                    if (parameter.IsNew || parameter.DTO == null) continue;
                    new DTOStateWrapper<ParameterTable.DTOBasic>(parameter.DTO, false, true).SaveDTO(cnx);
                }
                new DTOStateWrapper<FeatureTable.DTOBasic>(feature.DTO, false, true).SaveDTO(cnx);
            }
            if (deleteAll) return;

            foreach (FeatureDataModel feature in featureSet.Features)
            {
                if (feature.DTO == null) continue;
                if (feature.IsNew || feature.HasChanges)
                {
                    new DTOStateWrapper<FeatureTable.DTOBasic>(feature.DTO, feature.IsNew, false).SaveDTO(cnx);
                }
                foreach (FeatureParameterDataModel parameter in feature.Parameters)
                {
                    if (parameter.DTO == null) continue;
                    // A new value row is stored only once a value was given.
                    if (parameter.IsNew && string.IsNullOrEmpty(parameter.DTO.FeatureSettingValue)) continue;
                    if (parameter.IsNew || parameter.HasChanges)
                    {
                        new DTOStateWrapper<ParameterTable.DTOBasic>(parameter.DTO, parameter.IsNew, false).SaveDTO(cnx);
                    }
                }
            }
        }

        /// <summary>
        /// Stores the schedule's open requests (a new one is inserted, a known one updated), each
        /// requested by the saving user.
        /// </summary>
        private static void SaveSchedule(SyncScheduleModel schedule, UserPrivileges user, IConnectionManager cnx)
        {
            if (schedule == null || !schedule.HasChanges) return;
            foreach (DTOStateWrapper<SyncRequest.DTOBasic> request in new[] { schedule.ChangeDTO, schedule.DeleteDTO })
            {
                if (request?.DTO == null) continue;
                if (request.IsNew && user != null) request.DTO.RequestedByUserGUID = user.UserGUID;
                request.SaveWithHistory(user, cnx);
            }
        }
    }
}
