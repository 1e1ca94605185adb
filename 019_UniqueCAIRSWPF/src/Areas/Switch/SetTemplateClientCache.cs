/*
 * Caches set templates by template GUID so that a set view fetches each template from the server
 * only once while the cache lives. LoadTemplate applies a cached template after a short delay.
 * Otherwise it gathers request data, tags the request with a fresh GUID, records the waiting view
 * under that GUID and starts an asynchronous transfer. When the transfer completes,
 * AfterTemplateLoaded finds the waiting view by that GUID, stores the result through
 * UpdateTemplateInCache, and applies it only if the view still refers to the same template.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using System.Windows;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.Interfaces;
using Unique.Framework.StandardDirectory;
using Unique.Framework.StandardDirectory.Model;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Switch
{
   public class SetTemplateClientCache
   {
      /// <summary>
      /// Loaded templates, keyed by the template GUID read from the returned set DTO.
      /// </summary>
      private Dictionary<Guid, SetTemplateModel> m_dictTemplate;
      /// <summary>
      /// Views awaiting a load, keyed by the per-request GUID stored under "CustomDTOValue"; the
      /// callback removes each entry.
      /// </summary>
      private Dictionary<Guid, StandardSetViewModel> m_dictLoading;

      public SetTemplateClientCache()
      {
         m_dictTemplate = new Dictionary<Guid, SetTemplateModel>();
         m_dictLoading = new Dictionary<Guid, StandardSetViewModel>();
      }

      internal void LoadTemplate(StandardSetViewModel standardSetView)
      {
         var standardSetDto = standardSetView.GetSetDTO();
         // Nothing is loaded when the view has no DTO or its DTO has no template GUID.
         if (!(standardSetDto?.StandardSetTemplateGUID is Guid templateGUID)) { return; }
         if (m_dictTemplate.TryGetValue(templateGUID, out SetTemplateModel templateModel))
         {
            ApplyTemplateAsync(standardSetView, templateModel);
         }
         else
         {
            // A new GUID per request lets two concurrent loads of the same template each find
            // their own view.
            var customDtoValue = Guid.NewGuid();
            var modelLoad = new ModelState("StandardSetDevice.SELECT.LoadTemplate");
            // If gathering fails, no view is registered, so no callback has to be matched.
            if (!standardSetView.GatherTemplateData(modelLoad, StandardSetViewModel.SetSaveOption.LoadTemplate)) { return; }
            modelLoad.HashTable["CustomDTOValue"] = customDtoValue;
            m_dictLoading.Add(customDtoValue, standardSetView);
            DoTransferAsync(ref modelLoad, AfterTemplateLoaded);
         }
      }

      private async void ApplyTemplateAsync(StandardSetViewModel standardSetView, SetTemplateModel setTemplate)
      {
         // The caller does not wait; the cached template is applied about 250 ms later.
         await Task.Delay(250);
         standardSetView.UpdateSetTemplate(setTemplate, applyToSet: true);
      }

      private void AfterTemplateLoaded(object sender, ModelState modelLoad)
      {
         try
         {
            Guid customDTOValue = (Guid)modelLoad.HashTable["CustomDTOValue"];
            var standardSetView = m_dictLoading[customDTOValue];
            // The entry is removed before the exception check, so a failed load does not leave the
            // view registered.
            m_dictLoading.Remove(customDTOValue);
            if (modelLoad.Exception != null)
            {
               MessageBox.Show("Failed to load set template: " + modelLoad.Exception.ToString());
               return;
            }

            var setTemplate = UpdateTemplateInCache(modelLoad, standardSetView);
            if (setTemplate == null) return;
            StandardSetModel standardSetModel = StandardSetModel.GetModel(modelLoad);
            var standardSetDto = standardSetView.GetSetDTO();
            // If the view switched to another template during the load, it is not updated, though
            // the cache above already holds the result.
            if (standardSetDto.StandardSetTemplateGUID != standardSetModel.DTO.StandardSetTemplateGUID) return;
            standardSetView.UpdateSetTemplate(setTemplate, applyToSet: true);
         }
         catch (Exception ex)
         {
            MessageBox.Show("Failed to load set template: " + ex.ToString());
            throw;
         }
      }

      public SetTemplateModel UpdateTemplateInCache(ModelState modelLoad, StandardSetViewModel standardSetView)
      {
         SetTemplateModel setTemplate = SetTemplateModel.FromModelState(modelLoad);
         StandardSetModel standardSetModel = StandardSetModel.GetModel(modelLoad);
         // A null return makes AfterTemplateLoaded stop without updating the view.
         if (!standardSetModel.DTO.StandardSetTemplateGUID.HasValue) return null;

         // On a delete action the cache entry is dropped, but the template read from the model
         // state is still returned.
         if (modelLoad.ActionKey == "StandardSetTemplate.DELETE")
         {
            m_dictTemplate.Remove(standardSetModel.DTO.StandardSetTemplateGUID.Value);
         }
         else
         {
            m_dictTemplate[standardSetModel.DTO.StandardSetTemplateGUID.Value] = setTemplate;
         }
         return setTemplate;
      }

      private void DoTransferAsync(ref ModelState modelState, TransferControlAsyncCompleted transferControlAsyncCompleted)
      {
         CoreManager.Value.Transfer.DoTransferAsync(ref modelState, transferControlAsyncCompleted);
      }
   }

   /// <summary>
   /// Pairs a model state with the template it concerns.
   /// </summary>
   public class AfterTemplateActionEventArgs : EventArgs
   {
      public ModelState RelatedModelState { get; set; }
      public SetTemplateModel Template { get; set; }
   }
}
