/*
 * Defines the six base action keys for the Cisco directory and exposes them through the
 * IActionBasic properties. GetAllActions starts a new Hashtable and passes this instance and the
 * flag to AddBasic. It then calls AddSubActions, whose body is empty, so this class registers no
 * extra keys.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoDirectory : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoDirectory";

        public const string Insert                                  = "CiscoDirectory.INSERT";
        public const string InsertBegin                             = "CiscoDirectory.INSERT.BEGIN";

        public const string Update                                  = "CiscoDirectory.UPDATE";

        public const string Delete                                  = "CiscoDirectory.DELETE";

        public const string List                                    = "CiscoDirectory.LIST";

        public const string Select                                  = "CiscoDirectory.SELECT";

		/// <summary>
		/// This returns the literal DELETE constant. Editing that string changes the key every
		/// caller receives.
		/// </summary>
		public string DeleteKey 
		{  
			get
			{  
				return (CiscoDirectory.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoDirectory.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoDirectory.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoDirectory.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoDirectory.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoDirectory.Update);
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
				// The method called here does nothing, so the flag affects the result only through
				// AddBasic.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		/// <summary>
		/// Empty, so no sub-action keys are added for this class.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
		}
	}
} 
