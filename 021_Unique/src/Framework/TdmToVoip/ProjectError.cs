/*
 * Describes one conversion error or warning tied to a session and project item, and LogInDb
 * persists it as a TDMToVoipProjectError row. It derives from Exception, but the text it stores is
 * ErrorMsg and CallStack, which only this assembly can set.
 */
namespace Unique.Framework.TdmToVoip
{
    using Lib.Model.Display;
    using SwitchAPI.Foundation.Switch.TdmToVoipConversion;
    using System;
    
    public class ProjectError : Exception
    {
        public bool WarningOnly { get; set; } = false;

        public Guid SessionGuid { get; set; }

        public Guid ProjectItemGuid { get; set; }

        public TdmToVoipBase TransfererWithError { get; set; }

        public String ErrorMsg { get; internal set; }

        public String CallStack { get; internal set; }

        internal void LogInDb()
        {
            var projectError = new TDMToVoipProjectError()
            {
                GUID = Guid.NewGuid(),
                SessionGuid = this.SessionGuid,
                ProjectItemGuid = this.ProjectItemGuid,
                Error_Message = this.ErrorMsg,
                Warning_Only = this.WarningOnly,
                Advanced_Call_Stack = this.CallStack
            };
            projectError.Insert();
        }
    }
}    
