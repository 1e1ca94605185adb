/*
 * Static entry points for work orders: loading an order with its customizations, creating orders
 * from a late payment action or from API JSON, and adding a billed assignment to an existing
 * order. The ModelState overloads exchange data through its HashTable, reading and writing the
 * named keys "GUID", "BTO" and "CairsAPI_JsonData". Each creation path wraps a disposable creator
 * in a using block.
 */
using System;
using System.Xml.Serialization;
using Unique.Framework.Orders.Data.BoundBO;
using Unique.Framework.Orders.Data.LatePayment;
using Unique.Utilities;
using Unique.Framework.Orders.Data;
using Unique.Bindable;
using Unique.Framework.Security.Model;
using Unique.CAIRS.API.Area.WorkOrder.Model;
using Unique.CAIRS.API.Utility;
using Newtonsoft.Json;
using System.Linq.Expressions;
using Unique.DTO.Table.WorkOrderMain;
using Unique.Framework.Dropdown.Data;
using Unique.Framework.Security.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Table.LatePaymentActions;
using Unique.Framework.ClassicBilling.LatePayment.Model.Document;
using Unique.Framework.Billing.Dynamic.WorkOrder;


namespace Unique.Framework.Orders.Data
{
    public class StandardActions
    {
        public static void Load(ModelState p_modelState)
        {
            // The record GUID comes from the "GUID" entry, and the loaded object is put back under
            // "BTO", so callers read the result from the same HashTable.
            Guid recordGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable["GUID"]);


            p_modelState.HashTable["BTO"] = Load(recordGuid);

        }

        public static IBindingMaster Load(Guid recordGuid)
        {
            using (OrderLoader loader = new OrderLoader())
            {
                // The customization pass runs on the loaded object before it is returned, while
                // the loader is still open; the loader is disposed on return.
                IBindingMaster _bto = loader.Load(recordGuid);
                // CairsApi override method for loading customizations
                Customization.Data.StandardActions.LoadAllCustomization(_bto);
                return _bto;
            }

        }

        public static void AddOrderForLatePaymentAction(LatePaymentDocument docModel, Unique.DTO.Table.LatePaymentActions.DTOBasic dtoLateAction)
        {
            using (CreateOrder order = new CreateOrder())
            {
                order.CreateNewOrder(docModel, dtoLateAction);
            }


        }

        public static void AddOrderFromAPI(ModelState p_modelState, UserPrivileges privileges)
        {
            string inputString = StringManip.ObjectToString(p_modelState.HashTable["CairsAPI_JsonData"]);
            NewOrderModel m = JsonConvert.DeserializeObject<NewOrderModel>(inputString);
            m.CreatedByUserGUID.Key = privileges.UserGUID;
            // Only users from the portal source also get the portal creator and the subscriber set
            // to their own GUID; every user gets CreatedByUserGUID.
            if (privileges.UserSource == PortalPrivilegesLoader.UserSource)
            {
                m.PortalCreatedBySubscriberGUID.Key = privileges.UserGUID;
                m.SubscriberGUID.Key = privileges.UserGUID;
            }

            using (CreateEntireOrder order = new CreateEntireOrder())
            {
                Unique.DTO.Table.WorkOrderMain.DTOBasic dto = NewOrderModelToDTO(m);
                order.CreateNewOrder(dto);
                Transfer.CopyPropertyValues(dto, m); // copy back the GUID
                // The model, now carrying values copied back from the DTO, replaces the input JSON
                // under the same key, which is how the caller receives the result.
                p_modelState.HashTable["CairsAPI_JsonData"] = JsonConvert.SerializeObject(m);
            }
        }

        static Unique.DTO.Table.WorkOrderMain.DTOBasic NewOrderModelToDTO(NewOrderModel model)
        {
            LookupHelper dynamicLookup = new LookupHelper();
            // The return values of these calls are not used; each receives a model property plus a
            // table and column name. The calls come before the copy, so any change they make to
            // the model is carried into the DTO.
            dynamicLookup.GetFieldKey(model.WorkFlowGUID, "WorkFlowMain", "WorkFlow_Name");
            dynamicLookup.GetFieldKey(model.SiteGUID, "Site", "Site");
            dynamicLookup.GetFieldKey(model.AccountGUID, "BillingAccount", "Account_Number");
            dynamicLookup.GetFieldKey(model.BuildingGUID, "Building", "Building_Name");
            dynamicLookup.GetFieldKey(model.SiteGUID, "Site", "Site");

            Unique.DTO.Table.WorkOrderMain.DTOBasic dto = new Unique.DTO.Table.WorkOrderMain.DTOBasic();


            Transfer.CopyPropertyValues(model, dto);
            return dto;

        }

        public static void AddRelatedBilledAssignment(Guid workOrderGuid)
        {
            IDAOManager manager = DAOFactory.CreateGeneralDAOManager();
            Unique.DTO.Table.WorkOrderMain.DTOBasic dtoWo = ((IExecutionProvider)manager).ExecutionManager.ForceLoadByGUID<Unique.DTO.Table.WorkOrderMain.DTOBasic>(workOrderGuid);
            using (CreateEntireOrder order = new CreateEntireOrder())
            {
                // The assignment is inserted first because its GUID is needed for the customer
                // code association that follows.
                Unique.DTO.Table.BilledAssignment.DTOBasic bilAsg = order.InsertBilledAssignment(dtoWo);
                CustomerCodeOrderUpdate.InsertNewAssociation(dtoWo, bilAsg.GUID);
            }
        }

    }



}
