/*
 * Defines the six base action keys for the Cisco device information group and hands them out
 * through the IActionBasic properties. GetAllActions creates a new Hashtable, lets AddBasic fill
 * it from this instance and the includeSubActions flag, and then calls AddSubActions. That method
 * is empty, so the class itself declares and registers no sub-action keys.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoDeviceInformationGroup : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoDeviceInformationGroup";

        public const string Insert                                  = "CiscoDeviceInformationGroup.INSERT";
        public const string InsertBegin                             = "CiscoDeviceInformationGroup.INSERT.BEGIN";

        public const string Update                                  = "CiscoDeviceInformationGroup.UPDATE";

        public const string Delete                                  = "CiscoDeviceInformationGroup.DELETE";

        public const string List                                    = "CiscoDeviceInformationGroup.LIST";

        public const string Select                                  = "CiscoDeviceInformationGroup.SELECT";

		/// <summary>
		/// Every *Key property here returns one of the literal constants above, none of which are
		/// built from ClassName.
		/// </summary>
		public string DeleteKey 
		{  
			get
			{  
				return (CiscoDeviceInformationGroup.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoDeviceInformationGroup.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoDeviceInformationGroup.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoDeviceInformationGroup.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoDeviceInformationGroup.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoDeviceInformationGroup.Update);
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
				// The method called here has no body, so whether or not this branch runs, this
				// class adds no further keys to the table.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		/// <summary>
		/// Empty, so the table holds only what AddBasic put in.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
		}
	}
} 
