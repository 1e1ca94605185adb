/*
 * Keeps one feature pick list per switch GUID and loads missing ones asynchronously. The first
 * request for a switch caches and assigns a loading placeholder. It also registers the requesting
 * view model in m_dictLoading under a new GUID and sends that GUID with the request, so
 * AfterPickListLoaded can find the view model again from the response. On success the loaded list
 * replaces the cached entry and is applied only if the form is open and the set still points at
 * the same switch. On failure the pending entry and the placeholder are dropped and a message box
 * shows the error.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using Unique.Utilities;
using Unique.CoreBase.Root;
using Unique.DTO;
using Unique.DTO.Table.StandardSetDevice;
using Unique.Framework.StandardDirectory.Model;
using Unique.CoreBase.Root.Interfaces;
using Unique.DTO.Table.Switch;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    public class FeaturePickListClientCache
    {

        /// <summary>
        /// Pending loads keyed by the per-request GUID, each mapping to the view model that started
        /// it. The callback removes the entry on both success and failure.
        /// </summary>
        private Dictionary<Guid, StandardSetViewModel> m_dictLoading;
        /// <summary>
        /// Cached lists keyed by switch GUID, holding either a loading placeholder or a loaded
        /// list.
        /// </summary>
        private Dictionary<Guid, FeaturePickListModel> m_dictPickList;

        public FeaturePickListClientCache()
        {
            m_dictPickList = new Dictionary<Guid, FeaturePickListModel>();
            m_dictLoading = new Dictionary<Guid, StandardSetViewModel>();
        }

        public void SetClientPickList(StandardSetViewModel standardSetView)
        {
            Unique.DTO.Table.StandardSetDevice.DTOBasic standardSetDTO = standardSetView.GetSetDTO();

            // try cached
            FeaturePickListModel customDropDown;
            // A hit returns whatever is cached, including a placeholder whose load is still
            // running. That view model is not added to m_dictLoading, so the callback does not
            // assign the loaded list to it.
            if (m_dictPickList.TryGetValue(standardSetDTO.SwitchGUID, out customDropDown))
            {
                standardSetView.FeaturePickList = customDropDown;
                return;
            }

            // Create New Empty Object - so not null to standard set
            customDropDown = new FeaturePickListModel();
            customDropDown.IsLoading = true;

            // HACK - For Intermediate drop downs - need some value on first load
            customDropDown.Features.Add(new FeatureDefinitionDataModel());

            // store in cache for switch
            m_dictPickList[standardSetDTO.SwitchGUID] = customDropDown;

            // set to standard set
            standardSetView.FeaturePickList = customDropDown;

            // Load - Additional 'Unique' Guid Custom Usage - to match back to client standard set model

            Guid uniqueCustom = Guid.NewGuid();

            ModelState modelState = new ModelState("StandardSetDevice.LIST.LoadFeatureList");
            modelState.HashTable["StandardSetDevice"] = standardSetDTO;
            modelState.HashTable["Switch"] = standardSetView.TryGetSwitchDTO(throwError:false);
            modelState.HashTable["CustomDTOValue"] = uniqueCustom;
            // Registered before the transfer starts, so the callback can look up the view model by
            // the GUID.
            m_dictLoading.Add(uniqueCustom, standardSetView);

            DoTransferAsync(ref modelState, this.AfterPickListLoaded);
        }

        private void DoTransferAsync(ref ModelState modelState, TransferControlAsyncCompleted transferControlAsyncCompleted)
        {
            // AfterPickListLoaded expects the keys StandardSetDevice and CustomDTOValue to be
            // present in the ModelState handed to the completion delegate.
            CoreManager.Value.Transfer.DoTransferAsync(ref modelState, transferControlAsyncCompleted);
        }

        private void AfterPickListLoaded(object sender, ModelState modelLoad)
        {
            try
            {
                if (modelLoad.Exception != null)
                {
                    // Drop the pending entry and the loading placeholder so a later request loads again.
                    m_dictLoading.Remove((Guid)modelLoad.HashTable["CustomDTOValue"]);
                    Unique.DTO.Table.StandardSetDevice.DTOBasic failedDTO = (Unique.DTO.Table.StandardSetDevice.DTOBasic)modelLoad.HashTable["StandardSetDevice"];
                    FeaturePickListModel cachedList;
                    // The entry is removed only while it is still flagged IsLoading, so an entry
                    // no longer marked as loading is kept.
                    if (m_dictPickList.TryGetValue(failedDTO.SwitchGUID, out cachedList) && cachedList.IsLoading)
                    {
                        m_dictPickList.Remove(failedDTO.SwitchGUID);
                    }
                    // Rethrown so the catch below shows the message box.
                    throw modelLoad.Exception;
                }

                FeaturePickListModel pickList = (FeaturePickListModel)modelLoad.HashTable["CustomDropDown"];

                // Send back to standard set - from 'Unique' guid - caches standard set per load 
                Guid uniqueCustom = (Guid)modelLoad.HashTable["CustomDTOValue"];
                // The indexer throws if the GUID is not registered; that exception reaches the
                // catch and is shown like a load error.
                StandardSetViewModel standardSetView = m_dictLoading[uniqueCustom];
                m_dictLoading.Remove(uniqueCustom);

                Unique.DTO.Table.StandardSetDevice.DTOBasic standardSetDTOCallback = (Unique.DTO.Table.StandardSetDevice.DTOBasic)modelLoad.HashTable["StandardSetDevice"];
                // Cached under the switch the load was made for.
                m_dictPickList[standardSetDTOCallback.SwitchGUID] = pickList;

                // Nothing is applied to a standard set whose form has closed.
                if (standardSetView.FormClosed) return;

                // Switch Context
                Unique.DTO.Table.StandardSetDevice.DTOBasic standardSetDTOCurrent = standardSetView.GetSetDTO();
                // If the view model moved to another switch during the load, the list stays cached
                // for its own switch but is not applied here.
                if (standardSetDTOCurrent.SwitchGUID != standardSetDTOCallback.SwitchGUID) return;

                standardSetView.FeaturePickList = pickList;
                // Runs only after the loaded list is assigned, and is skipped for closed forms and
                // for a changed switch.
                standardSetView.UpdateSetTemplate_ApplyPending();

            }catch(Exception ex)
            {
                // true is passed as the default here. With the setting on, only ex.Message is
                // shown; with it off, ex.ToString() adds the exception type and stack trace.
                bool bHide = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Hide Technical Details In Errors", true);
                if (bHide)
                {
                    MessageBox.Show("An error occurred while loading the standard set pick list: " + ex.Message);
                }
                else
                {
                    MessageBox.Show("An error occurred while loading the standard set pick list: " + ex.ToString());
                }
            }
        }
    }
}
