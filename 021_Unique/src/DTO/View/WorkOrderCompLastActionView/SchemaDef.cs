/*
 * Holds the name of the WorkOrderCompLastActionView view and its ten column names as string
 * constants, for code that builds queries against that view.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.WorkOrderCompLastActionView
{
     public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderCompLastActionView";
        public const string FdOrderGUID = "OrderGUID";
        public const string FdRecordGUID = "RecordGUID";
        public const string FdComponentType = "ComponentType";
        /// <summary>
        /// Each constant name drops the underscores its column keeps, so FdActivityDate holds
        /// "Activity_Date" and FdModelStateHash holds "ModelState_Hash".
        /// </summary>
        public const string FdActivityDate = "Activity_Date";
        public const string FdActionName = "Action_Name";
        public const string FdActionKey = "Action_Key";
        public const string FdModelStateHash = "ModelState_Hash";
        public const string FdModelStateSize = "ModelState_Size";
        public const string FdGUID = "GUID";
        public const string FdAltGUID = "AltGUID";
    }
}
