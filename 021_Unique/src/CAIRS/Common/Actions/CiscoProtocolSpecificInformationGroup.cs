/*
 * Defines the six base action keys for the Cisco protocol-specific information group and exposes
 * them through the IActionBasic properties. GetAllActions creates a new Hashtable and gives
 * AddBasic this instance and the includeSubActions flag. It then calls AddSubActions, whose empty
 * body means this class adds no sub-action keys of its own.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoProtocolSpecificInformationGroup : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoProtocolSpecificInformationGroup";

        public const string Insert                                  = "CiscoProtocolSpecificInformationGroup.INSERT";
        public const string InsertBegin                             = "CiscoProtocolSpecificInformationGroup.INSERT.BEGIN";

        public const string Update                                  = "CiscoProtocolSpecificInformationGroup.UPDATE";

        public const string Delete                                  = "CiscoProtocolSpecificInformationGroup.DELETE";

        public const string List                                    = "CiscoProtocolSpecificInformationGroup.LIST";

        public const string Select                                  = "CiscoProtocolSpecificInformationGroup.SELECT";

		/// <summary>
		/// Each *Key property returns its literal constant, so the interface and the constants give
		/// the same text.
		/// </summary>
		public string DeleteKey 
		{  
			get
			{  
				return (CiscoProtocolSpecificInformationGroup.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoProtocolSpecificInformationGroup.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoProtocolSpecificInformationGroup.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoProtocolSpecificInformationGroup.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoProtocolSpecificInformationGroup.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoProtocolSpecificInformationGroup.Update);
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
				// The method called here does nothing, so the result depends on the flag only
				// through AddBasic.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		/// <summary>
		/// Empty, so no extra keys are registered for this class.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
		}
	}
} 
