/*
 * Defines the six base action keys for the Cisco product-specific configuration layout group and
 * returns them as a table. The *Key properties each return one literal constant. GetAllActions
 * makes a new Hashtable, lets AddBasic fill it from this instance and the includeSubActions flag,
 * and then calls AddSubActions. That method is empty, so no extra keys are registered here.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoProductSpecificConfigurationLayoutGroup : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoProductSpecificConfigurationLayoutGroup";

        public const string Insert                                  = "CiscoProductSpecificConfigurationLayoutGroup.INSERT";
        public const string InsertBegin                             = "CiscoProductSpecificConfigurationLayoutGroup.INSERT.BEGIN";

        public const string Update                                  = "CiscoProductSpecificConfigurationLayoutGroup.UPDATE";

        public const string Delete                                  = "CiscoProductSpecificConfigurationLayoutGroup.DELETE";

        public const string List                                    = "CiscoProductSpecificConfigurationLayoutGroup.LIST";

        public const string Select                                  = "CiscoProductSpecificConfigurationLayoutGroup.SELECT";

		/// <summary>
		/// Each property returns its constant unchanged, so renaming ClassName would not alter
		/// these literal keys.
		/// </summary>
		public string DeleteKey 
		{  
			get
			{  
				return (CiscoProductSpecificConfigurationLayoutGroup.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoProductSpecificConfigurationLayoutGroup.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoProductSpecificConfigurationLayoutGroup.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoProductSpecificConfigurationLayoutGroup.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoProductSpecificConfigurationLayoutGroup.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoProductSpecificConfigurationLayoutGroup.Update);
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
				// The method called here has an empty body, so this branch does not add to the
				// table.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		/// <summary>
		/// Adds nothing; the table holds only what AddBasic supplied.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
		}
	}
} 
