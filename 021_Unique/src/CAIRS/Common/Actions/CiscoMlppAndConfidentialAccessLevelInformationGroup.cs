/*
 * Defines the six base action keys for the Cisco MLPP and confidential access level information
 * group and returns them through a table. The *Key properties each return one literal constant of
 * the ClassName.OPERATION form. GetAllActions creates a new Hashtable, has AddBasic fill it from
 * this instance and the includeSubActions flag, and then calls AddSubActions. That method is
 * empty, so this class declares and registers no sub-action keys.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoMlppAndConfidentialAccessLevelInformationGroup : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoMlppAndConfidentialAccessLevelInformationGroup";

        public const string Insert                                  = "CiscoMlppAndConfidentialAccessLevelInformationGroup.INSERT";
        public const string InsertBegin                             = "CiscoMlppAndConfidentialAccessLevelInformationGroup.INSERT.BEGIN";

        public const string Update                                  = "CiscoMlppAndConfidentialAccessLevelInformationGroup.UPDATE";

        public const string Delete                                  = "CiscoMlppAndConfidentialAccessLevelInformationGroup.DELETE";

        public const string List                                    = "CiscoMlppAndConfidentialAccessLevelInformationGroup.LIST";

        public const string Select                                  = "CiscoMlppAndConfidentialAccessLevelInformationGroup.SELECT";

		/// <summary>
		/// Each *Key property returns its matching constant, so the interface and the constants
		/// expose identical text.
		/// </summary>
		public string DeleteKey 
		{  
			get
			{  
				return (CiscoMlppAndConfidentialAccessLevelInformationGroup.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoMlppAndConfidentialAccessLevelInformationGroup.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoMlppAndConfidentialAccessLevelInformationGroup.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoMlppAndConfidentialAccessLevelInformationGroup.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoMlppAndConfidentialAccessLevelInformationGroup.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoMlppAndConfidentialAccessLevelInformationGroup.Update);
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
				// The method called here has an empty body, so the flag changes nothing in this
				// class beyond what AddBasic does with it.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		/// <summary>
		/// Empty. Sibling classes such as CiscoDeviceProfileInformationGroup register their extra
		/// keys in the method of the same name.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
		}
	}
} 
