/*
 * Assembles a workflow into a tree of models. Each time frame holds the work-center associations
 * whose TimeFrame matches it, and each of those holds its fields and components. Six query
 * commands are built in the constructor, reused by every load and released together on dispose.
 * The main record, time frames, work-center associations and all custom field definitions are read
 * once per load and matched in memory. Field and component associations are queried separately for
 * each work center.
 */
namespace Unique.Framework.WorkFlow.Data
{
    using DTO.Table;
    using Model;
    using System.Linq;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.DTO.Table.WorkFlowComponentAssociation;
    using Unique.DTO.Table.WorkFlowCustomField;
    using Unique.DTO.Table.WorkFlowFieldAssociation;
    using Unique.DTO.Table.WorkFlowMain;
    using Unique.DTO.Table.WorkFlowTimeFrame;
    using Unique.DTO.Table.WorkFlowWorkCenterAssociation;
    using Unique.Utilities;

    public class WorkFlowDataLoader : Unique.Utilities.BaseClass.DisposableBase
    {
        /// <summary>
        /// Query commands are created once in InitCommands and reused by every load until DoDispose
        /// releases them.
        /// </summary>
        private StandardLoadSingle<DTO.Table.WorkFlowMain.DTOBasic> CmdMain;
        private StandardLoadByRelatedGuid<DTO.Table.WorkFlowTimeFrame.DTOBasic> CmdTimeFrame;
        private StandardLoadByRelatedGuid<DTO.Table.WorkFlowWorkCenterAssociation.DTOBasic> CmdWorkCenterAssoc;
        private StandardLoadByCriteria<DTO.Table.WorkFlowCustomField.DTOBasic> CmdCustomField;
        private StandardLoadByRelatedGuid<DTO.Table.WorkFlowFieldAssociation.DTOBasic> CmdLoadFieldAssoc;
        private StandardLoadByRelatedGuid<DTO.Table.WorkFlowComponentAssociation.DTOBasic> CmdLoadComponentAssoc;
        public WorkFlowDataLoader()
        {
            this.InitCommands();
        }
        /// <summary>
        /// Loads the workflow row with ForceLoadDataByGuid, then fills in its time frames, work
        /// centers, fields and components.
        /// </summary>
        public WorkFlowDataModel LoadData(System.Guid workFlowGuid)
        {
            WorkFlowDataModel result = new WorkFlowDataModel();
            result.DTO = this.CmdMain.ForceLoadDataByGuid(workFlowGuid);
            this.LoadData_DoLoad(result, workFlowGuid);
            return result;
        }
        /// <summary>
        /// When no workflow row matches, returns a model whose DTO is null; its children are not
        /// loaded and this method does not set IsLoaded.
        /// </summary>
        public WorkFlowDataModel TryLoadData(System.Guid workFlowGuid)
        {
            WorkFlowDataModel result = new WorkFlowDataModel();
            result.DTO = this.CmdMain.TryLoadDataByGuid(workFlowGuid);
            if (result.DTO != null)
            {
                this.LoadData_DoLoad(result, workFlowGuid);
            }
            return result;
        }
        /// <summary>
        /// Custom field definitions and all work-center associations are read once for the workflow
        /// and reused for every time frame.
        /// </summary>
        private void LoadData_DoLoad(WorkFlowDataModel modelData, System.Guid workFlowGuid)
        {
            System.Collections.Generic.List<DTO.Table.WorkFlowTimeFrame.DTOBasic> instanceLst = this.CmdTimeFrame.LoadAll(workFlowGuid);
            System.Collections.Generic.List<DTO.Table.WorkFlowWorkCenterAssociation.DTOBasic> instanceLstWorkCenter = this.CmdWorkCenterAssoc.LoadAll(workFlowGuid);
            System.Collections.Generic.Dictionary<System.Guid, DTO.Table.WorkFlowCustomField.DTOBasic> dictFields = this.LoadAllFields();
            // Capacity is the time-frame count, since each time frame becomes exactly one model.
            modelData.TimeFrames = new System.Collections.Generic.List<TimeFrameDataModel>(instanceLst.Count());
            foreach (DTO.Table.WorkFlowTimeFrame.DTOBasic dtoItem in instanceLst)
            {
                TimeFrameDataModel modelTemp = new TimeFrameDataModel
                {
                    DTO = dtoItem
                };
                this.UpdateTimeFrameWorkCenters(modelTemp, instanceLstWorkCenter, dictFields);
                modelData.TimeFrames.Add(modelTemp);
            }
            // Set only after every time frame has been added.
            modelData.IsLoaded = true;
        }
        /// <summary>
        /// Scans every association of the workflow for each time frame and keeps those whose
        /// TimeFrame equals this one. For example, 3 time frames and 10 associations give 30
        /// comparisons, and each match costs two more queries.
        /// </summary>
        private void UpdateTimeFrameWorkCenters(
          TimeFrameDataModel modelTimeFrame,
          System.Collections.Generic.IEnumerable<DTO.Table.WorkFlowWorkCenterAssociation.DTOBasic> lstWorkCenterAssoc,
          System.Collections.Generic.Dictionary<System.Guid, DTO.Table.WorkFlowCustomField.DTOBasic> dictFields)
        {
            foreach (DTO.Table.WorkFlowWorkCenterAssociation.DTOBasic dtoItem in lstWorkCenterAssoc)
            {
                if (dtoItem.TimeFrame == modelTimeFrame.DTO.TimeFrame)
                {
                    WorkCenterAssocDataModel assocModelTemp = new WorkCenterAssocDataModel
                    {
                        DTO = dtoItem
                    };
                    // Fields first, then components; each runs its own query keyed by the
                    // association GUID.
                    this.UpdateWorkCenterAssocFields(assocModelTemp, dictFields);
                    this.UpdateWorkCenterAssocComponents(assocModelTemp);
                    modelTimeFrame.WorkCenters.Add(assocModelTemp);
                }
            }
        }
        /// <summary>
        /// Components arrive ordered by Position, as set in InitCommands, and are added in that
        /// order.
        /// </summary>
        private void UpdateWorkCenterAssocComponents(WorkCenterAssocDataModel modelAssoc)
        {
            System.Collections.Generic.List<DTO.Table.WorkFlowComponentAssociation.DTOBasic> instanceLst = this.CmdLoadComponentAssoc.LoadAll(modelAssoc.DTO.GUID);
            foreach (DTO.Table.WorkFlowComponentAssociation.DTOBasic dtoItem in instanceLst)
            {
                ComponentDataModel modelTemp = new ComponentDataModel();
                modelTemp.Assoc = dtoItem;
                modelAssoc.Components.Add(modelTemp);
            }
        }
        /// <summary>
        /// Field associations, ordered by Position, are kept only when their
        /// WorkFlowCustomFieldGUID has a definition in dictFields; any others are dropped without
        /// notice.
        /// </summary>
        private void UpdateWorkCenterAssocFields(
          WorkCenterAssocDataModel modelAssoc,
          System.Collections.Generic.Dictionary<System.Guid, DTO.Table.WorkFlowCustomField.DTOBasic> dictFields)
        {
            System.Collections.Generic.List<DTO.Table.WorkFlowFieldAssociation.DTOBasic> instanceLst = this.CmdLoadFieldAssoc.LoadAll(modelAssoc.DTO.GUID);
            foreach (DTO.Table.WorkFlowFieldAssociation.DTOBasic dtoItem in instanceLst)
            {
                FieldDataModel modelTemp = new FieldDataModel();
                modelTemp.Assoc = dtoItem;
                DTO.Table.WorkFlowCustomField.DTOBasic dtoField;
                if (dictFields.TryGetValue(dtoItem.WorkFlowCustomFieldGUID, out dtoField))
                {
                    modelTemp.Definition = dtoField;
                    modelAssoc.Fields.Add(modelTemp);
                }
            }
        }
        /// <summary>
        /// Loads every custom field with no criteria and indexes it by GUID; Dictionary.Add throws
        /// if two rows share a GUID.
        /// </summary>
        private System.Collections.Generic.Dictionary<System.Guid, DTO.Table.WorkFlowCustomField.DTOBasic> LoadAllFields()
        {
            System.Collections.Generic.List<DTO.Table.WorkFlowCustomField.DTOBasic> instanceLst = this.CmdCustomField.LoadAll();
            System.Collections.Generic.Dictionary<System.Guid, DTO.Table.WorkFlowCustomField.DTOBasic> result = new System.Collections.Generic.Dictionary<System.Guid, DTO.Table.WorkFlowCustomField.DTOBasic>(instanceLst.Count());
            foreach (DTO.Table.WorkFlowCustomField.DTOBasic dtoItem in instanceLst)
            {
                result.Add(dtoItem.GUID, dtoItem);
            }
            return result;
        }
        /// <summary>
        /// Time frames are found by WorkFlowGUID and sorted by Time_Frame. Field and component
        /// associations are found by WorkFlowWorkCenterAssocGUID and sorted by Position.
        /// Work-center associations get no sort order.
        /// </summary>
        private void InitCommands()
        {
            this.CmdMain = new StandardLoadSingle<DTO.Table.WorkFlowMain.DTOBasic>();
            ArgsBaseQueryInfo tArgs = ArgsBaseQueryInfo.NewWithLists();
            tArgs.OrderByDefaultList.Add(new SortItem("Time_Frame"));
            this.CmdTimeFrame = new StandardLoadByRelatedGuid<DTO.Table.WorkFlowTimeFrame.DTOBasic>(tArgs);
            this.CmdTimeFrame.SearchGuidFieldName = "WorkFlowGUID";
            this.CmdWorkCenterAssoc = new StandardLoadByRelatedGuid<DTO.Table.WorkFlowWorkCenterAssociation.DTOBasic>();
            this.CmdWorkCenterAssoc.SearchGuidFieldName = "WorkFlowGUID";
            this.CmdCustomField = new StandardLoadByCriteria<DTO.Table.WorkFlowCustomField.DTOBasic>();
            ArgsBaseQueryInfo fAssocArgs = ArgsBaseQueryInfo.NewWithLists();
            fAssocArgs.OrderByDefaultList.Add(new SortItem("Position"));
            this.CmdLoadFieldAssoc = new StandardLoadByRelatedGuid<DTO.Table.WorkFlowFieldAssociation.DTOBasic>(fAssocArgs);
            this.CmdLoadFieldAssoc.SearchGuidFieldName = "WorkFlowWorkCenterAssocGUID";
            ArgsBaseQueryInfo cAssocArgs = ArgsBaseQueryInfo.NewWithLists();
            cAssocArgs.OrderByDefaultList.Add(new SortItem("Position"));
            this.CmdLoadComponentAssoc = new StandardLoadByRelatedGuid<DTO.Table.WorkFlowComponentAssociation.DTOBasic>(cAssocArgs);
            this.CmdLoadComponentAssoc.SearchGuidFieldName = "WorkFlowWorkCenterAssocGUID";
        }
        /// <summary>
        /// Disposes each command and clears its field.
        /// </summary>
        private void DisposeCommands()
        {
            ObjectHelper.DisposeExistingObject(this.CmdMain);
            this.CmdMain = null;
            ObjectHelper.DisposeExistingObject(this.CmdTimeFrame);
            this.CmdTimeFrame = null;
            ObjectHelper.DisposeExistingObject(this.CmdWorkCenterAssoc);
            this.CmdWorkCenterAssoc = null;
            ObjectHelper.DisposeExistingObject(this.CmdCustomField);
            this.CmdCustomField = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadFieldAssoc);
            this.CmdLoadFieldAssoc = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadComponentAssoc);
            this.CmdLoadComponentAssoc = null;
        }
        /// <summary>
        /// Releases all six commands when the loader is disposed.
        /// </summary>
        protected override void DoDispose()
        {
            this.DisposeCommands();
        }
    }

}
