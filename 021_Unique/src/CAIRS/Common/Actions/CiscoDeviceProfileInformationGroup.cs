/*
 * Defines the action keys for the Cisco device profile information group and builds the table that
 * lists them. Besides the six base keys returned by the *Key properties, it declares three LIST
 * sub-keys built from ClassName. GetAllActions makes a new Hashtable and lets AddBasic fill it
 * from this instance. When includeSubActions is true, AddSubActions registers the three LIST keys
 * through AddActionStandard.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoDeviceProfileInformationGroup : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoDeviceProfileInformationGroup";

        public const string Insert = "CiscoDeviceProfileInformationGroup.INSERT";
        public const string InsertBegin = "CiscoDeviceProfileInformationGroup.INSERT.BEGIN";

        public const string Update = "CiscoDeviceProfileInformationGroup.UPDATE";

        public const string Delete = "CiscoDeviceProfileInformationGroup.DELETE";

        public const string List = "CiscoDeviceProfileInformationGroup.LIST";
        /// <summary>
        /// Built from ClassName, giving
        /// "CiscoDeviceProfileInformationGroup.LIST.CiscoGatewayEndpointAndDomain". Unlike the
        /// literal base keys, it follows any change to ClassName.
        /// </summary>
        public const string ListCiscoGatewayEndpointAndDomain = CiscoDeviceProfileInformationGroup.ClassName + ".LIST.CiscoGatewayEndpointAndDomain";

        /// <summary>
        /// The ByProfile and BySet keys differ only in their last segment. Each must keep a
        /// distinct suffix to remain a separate entry in the Hashtable.
        /// </summary>
        public const string ListCiscoExtensionMobilityLoginInformationByProfile = CiscoDeviceProfileInformationGroup.ClassName + ".LIST.CiscoExtensionMobilityLoginInformationByProfile";

        public const string ListCiscoExtensionMobilityLoginInformationBySet = CiscoDeviceProfileInformationGroup.ClassName + ".LIST.CiscoExtensionMobilityLoginInformationBySet";

        public const string Select                                  = "CiscoDeviceProfileInformationGroup.SELECT";

		public string DeleteKey 
		{  
			get
			{  
				return (CiscoDeviceProfileInformationGroup.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoDeviceProfileInformationGroup.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoDeviceProfileInformationGroup.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoDeviceProfileInformationGroup.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoDeviceProfileInformationGroup.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoDeviceProfileInformationGroup.Update);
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
				// When includeSubActions is false, none of the three LIST sub-keys appears in the
				// result.
				AddSubActions(hstActions);
            }
			return hstActions;
		}

		private void AddSubActions(Hashtable hstActions)
		{
            // Each of the three LIST keys is registered by key alone through AddActionStandard,
            // with no Execute values passed.
            AddBasic.AddActionStandard(hstActions, CiscoDeviceProfileInformationGroup.ListCiscoGatewayEndpointAndDomain);
            AddBasic.AddActionStandard(hstActions, CiscoDeviceProfileInformationGroup.ListCiscoExtensionMobilityLoginInformationByProfile);
            AddBasic.AddActionStandard(hstActions, CiscoDeviceProfileInformationGroup.ListCiscoExtensionMobilityLoginInformationBySet);
        }
	}
} 
