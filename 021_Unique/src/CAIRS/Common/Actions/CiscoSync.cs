/*
 * Defines the action keys for Cisco sync records and collects them into a table for callers. The
 * six base keys follow the ClassName.OPERATION pattern and are returned by the *Key properties.
 * One extra key, ListUnfiltered, is registered only by AddSubActions. GetAllActions creates a new
 * Hashtable, has AddBasic fill it from this instance, and calls AddSubActions only when
 * includeSubActions is true.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoSync : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoSync";

        public const string Insert                                  = "CiscoSync.INSERT";
        public const string InsertBegin                             = "CiscoSync.INSERT.BEGIN";

        public const string Update                                  = "CiscoSync.UPDATE";

        public const string Delete                                  = "CiscoSync.DELETE";

        public const string List                                    = "CiscoSync.LIST";

        public const string Select                                  = "CiscoSync.SELECT";
        
        /// <summary>
        /// This key is a literal rather than built from ClassName, so renaming ClassName leaves it
        /// unchanged.
        /// </summary>
        public const string ListUnfiltered                          = "CiscoSync.LIST.Unfiltered";

		public string DeleteKey 
		{  
			get
			{  
				return (CiscoSync.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoSync.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoSync.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoSync.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoSync.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoSync.Update);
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
				// This call is skipped when includeSubActions is false, which leaves
				// ListUnfiltered out of the result.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		private void AddSubActions(Hashtable hstActions)
		{
			// Registers the key with the same three Execute values that AvayaSync uses for its
			// ListUnfiltered key.
			AddBasic.AddActionToHashTable(hstActions, ListUnfiltered,Execute.Facade,Execute.DAO,Execute.Model);
		}
	}
} 
