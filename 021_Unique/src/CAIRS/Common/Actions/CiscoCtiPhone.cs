/*
 * Defines the action keys for Cisco CTI phones and builds the table that lists them. The six base
 * keys are plain literals returned by the *Key properties. One extra DELETE key,
 * RemoveDeletedCiscoCtiPhone, is added through AddBasic.AddActionStandard when sub-actions are
 * requested. GetAllActions makes a new Hashtable, lets AddBasic fill it from this instance, and
 * calls AddSubActions only if includeSubActions is true.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoCtiPhone : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoCtiPhone";

        public const string Insert                                  = "CiscoCtiPhone.INSERT";
        public const string InsertBegin                             = "CiscoCtiPhone.INSERT.BEGIN";

        public const string Update                                  = "CiscoCtiPhone.UPDATE";

        public const string Delete                                  = "CiscoCtiPhone.DELETE";

        public const string List                                    = "CiscoCtiPhone.LIST";

        public const string Select                                  = "CiscoCtiPhone.SELECT";

		public string DeleteKey 
		{  
			get
			{  
				return (CiscoCtiPhone.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoCtiPhone.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoCtiPhone.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoCtiPhone.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoCtiPhone.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoCtiPhone.Update);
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
				// This call is skipped when includeSubActions is false, so
				// RemoveDeletedCiscoCtiPhone is then absent from the result.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		private void AddSubActions(Hashtable hstActions)
		{
            // Registers the key through AddActionStandard, which takes only the key, rather than
            // through AddActionToHashTable with explicit Execute values.
            AddBasic.AddActionStandard(hstActions, RemoveDeletedCiscoCtiPhone);
        }
        /// <summary>
        /// Declared after its use, which a const field allows. It evaluates to
        /// "CiscoCtiPhone.DELETE.RemoveDeletedCiscoCtiPhone".
        /// </summary>
        public const string RemoveDeletedCiscoCtiPhone          = CiscoCtiPhone.ClassName + ".DELETE.RemoveDeletedCiscoCtiPhone";
    }
} 
