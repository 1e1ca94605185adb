/*
 * Resolves a nullable workflow GUID into a WorkFlowReference holding the workflow's GUID and name.
 * It uses a single load command created in the constructor and released on dispose.
 */
namespace Unique.Framework.WorkFlow.Data
{
    using Model;
    using System;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.DTO.Table.WorkFlowMain;
    using Unique.Utilities;

    public class WorkFlowReferenceLoader : Unique.Utilities.BaseClass.DisposableBase
    {
        private StandardLoadSingle<DTOBasic> CmdLoadworkFlow;
        public WorkFlowReferenceLoader()
        {
            this.InitCommands();
        }
        private void InitCommands()
        {
            this.CmdLoadworkFlow = new StandardLoadSingle<DTOBasic>();
        }
        private void DisposeCommands()
        {
            ObjectHelper.DisposeExistingObject(this.CmdLoadworkFlow);
            this.CmdLoadworkFlow = null;
        }
        protected override void DoDispose()
        {
            this.DisposeCommands();
        }
        /// <summary>
        /// Leaves workFlowField untouched when the GUID is null or no workflow matches; otherwise
        /// sets guid and Value from the loaded row.
        /// </summary>
        public void Load(Guid? workFlowGuid, WorkFlowReference workFlowField)
        {
            if (!workFlowGuid.HasValue) return;
            DTO.Table.WorkFlowMain.DTOBasic dtoWorkFlow = this.CmdLoadworkFlow.TryLoadDataByGuid(workFlowGuid.Value);
            if (dtoWorkFlow == null) return;
            workFlowField.guid = dtoWorkFlow.GUID;
            workFlowField.Value = dtoWorkFlow.WorkFlowName;
        }
        /// <summary>
        /// Returns a new reference every time, left at its defaults when nothing is found.
        /// </summary>
        public WorkFlowReference Load(Guid? workFlowGuid)
        {
            var workFlowField = new WorkFlowReference();
            this.Load(workFlowGuid, workFlowField);
            return workFlowField;
        }
    }
}
