/*
 * Defines the action keys for Avaya sync records and gathers them into a table for callers. The
 * six base keys follow the ClassName.OPERATION pattern and are reached through the *Key
 * properties. One extra key, ListUnfiltered, is added only by AddSubActions. GetAllActions creates
 * a new Hashtable, has AddBasic fill it from this instance, and calls AddSubActions only when
 * includeSubActions is true.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class AvayaSync : IActionClass, IActionBasic 
	{
        public const string ClassName = "AvayaSync";

        public const string Insert                                  = "AvayaSync.INSERT";
        public const string InsertBegin                             = "AvayaSync.INSERT.BEGIN";

        public const string Update                                  = "AvayaSync.UPDATE";

        public const string Delete                                  = "AvayaSync.DELETE";

        public const string List                                    = "AvayaSync.LIST";

        public const string Select                                  = "AvayaSync.SELECT";
        
        /// <summary>
        /// This key is written as a literal rather than built from ClassName, so renaming ClassName
        /// leaves it unchanged.
        /// </summary>
        public const string ListUnfiltered                          = "AvayaSync.LIST.Unfiltered";

		public string DeleteKey 
		{  
			get
			{  
				return (AvayaSync.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (AvayaSync.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (AvayaSync.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (AvayaSync.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (AvayaSync.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (AvayaSync.Update);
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
			// Registers the key with the same three Execute values that AuthorizationCodes uses
			// for its extra keys.
			AddBasic.AddActionToHashTable(hstActions, ListUnfiltered,Execute.Facade,Execute.DAO,Execute.Model);
		}
	}
} 
