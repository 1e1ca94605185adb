/*
 * Defines the six base action keys for the Cisco do-not-disturb group and makes them available as
 * a table. Each *Key property returns its literal constant. GetAllActions makes a new Hashtable,
 * lets AddBasic fill it from this instance with the includeSubActions flag, and then calls
 * AddSubActions. That method is empty, so nothing beyond AddBasic's entries is added.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoDoNotDisturbGroup : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoDoNotDisturbGroup";

        public const string Insert                                  = "CiscoDoNotDisturbGroup.INSERT";
        public const string InsertBegin                             = "CiscoDoNotDisturbGroup.INSERT.BEGIN";

        public const string Update                                  = "CiscoDoNotDisturbGroup.UPDATE";

        public const string Delete                                  = "CiscoDoNotDisturbGroup.DELETE";

        public const string List                                    = "CiscoDoNotDisturbGroup.LIST";

        public const string Select                                  = "CiscoDoNotDisturbGroup.SELECT";

		/// <summary>
		/// Like the other five key properties, this one simply returns its constant, so the
		/// constant and the property always give the same string.
		/// </summary>
		public string DeleteKey 
		{  
			get
			{  
				return (CiscoDoNotDisturbGroup.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoDoNotDisturbGroup.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoDoNotDisturbGroup.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoDoNotDisturbGroup.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoDoNotDisturbGroup.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoDoNotDisturbGroup.Update);
            }
		}  



		public string ActionGroupName 
		{  
			get
			{  
				return (StringManip.FormatVariableNameForDisplay(this.GetType().Name));
            }
		}  

		

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
            
			if(includeSubActions == true)
			{
				// The method called here has an empty body, so this branch does not change the
				// table.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		/// <summary>
		/// Adds nothing; the result holds only AddBasic's entries.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
		}
	}
} 
