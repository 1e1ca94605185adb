/*
 * Declares one list action key for Avaya registration and exposes it through the IActionBasic
 * properties. Only ListKey returns a declared constant; the other five key properties return
 * string.Empty. GetAllActions adds nothing of its own beyond what AddBasic places in a new
 * Hashtable.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class AvayaRegistration : IActionClass, IActionBasic 
	{
        public const string ClassName = "AvayaRegistration";

        public const string List    = "AvayaRegistration.LIST";


		/// <summary>
		/// This class declares no DELETE constant, so this property returns string.Empty rather
		/// than a key.
		/// </summary>
		public string DeleteKey 
		{  
			get
			{  
				return (string.Empty);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (string.Empty);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (string.Empty);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (AvayaRegistration.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (string.Empty);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (string.Empty);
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
            
			// The branch body is empty, so the flag matters only through the call to AddBasic
			// above.
			if(includeSubActions == true)
			{
				
				// No subactions in this class.
            }  
			return hstActions;
		}
	}
} 
