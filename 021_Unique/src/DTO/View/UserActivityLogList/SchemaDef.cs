/*
 * Holds the UserActivityLogList view name and its twelve column names as string constants. Because
 * they are const, they can be used as attribute arguments, and they are compiled into the code
 * that uses them. If a column is renamed in the view, change the string here and then recompile
 * every caller.
 */
#region [[ Using ]]

using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

#endregion [[ Using ]]

namespace Unique.DTO.View.UserActivityLogList
{
#pragma warning disable 1591 

    public class SchemaDef
    {
        public const string TableOrViewName = "UserActivityLogList";
		public const string FdUserName = "User_Name";
		public const string FdFirstName = "First_Name";
		public const string FdLastName = "Last_Name";
		public const string FdNameOrNumber = "Name_Or_Number";
		public const string FdGUID = "GUID";
		public const string FdUserGUID = "UserGUID";
		public const string FdActionName = "Action_Name";
		public const string FdActionKey = "Action_Key";
		public const string FdActivityDate = "Activity_Date";
		public const string FdSource = "Source";
		public const string FdWorkOrderNumber = "WorkOrderNumber";
		public const string FdSecurityCheckSuccessful = "Security_Check_Successful";
    }

}

#pragma warning restore 1591 
