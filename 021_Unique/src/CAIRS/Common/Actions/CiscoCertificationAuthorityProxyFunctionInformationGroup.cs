/*
 * Defines the six base action keys for the Cisco certification authority proxy function
 * information group and returns them as a table. Each *Key property returns its matching literal
 * constant. GetAllActions builds a new Hashtable and lets AddBasic fill it from this instance,
 * passing the includeSubActions flag along. It then calls AddSubActions, which adds nothing, so
 * this class contributes no extra keys of its own.
 */
using System.Collections;
using System.Web;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

using Unique.Meta;

namespace Unique.CAIRS.Common.Actions
{
	public class CiscoCertificationAuthorityProxyFunctionInformationGroup : IActionClass, IActionBasic 
	{
        public const string ClassName = "CiscoCertificationAuthorityProxyFunctionInformationGroup";

        public const string Insert                                  = "CiscoCertificationAuthorityProxyFunctionInformationGroup.INSERT";
        public const string InsertBegin                             = "CiscoCertificationAuthorityProxyFunctionInformationGroup.INSERT.BEGIN";

        public const string Update                                  = "CiscoCertificationAuthorityProxyFunctionInformationGroup.UPDATE";

        public const string Delete                                  = "CiscoCertificationAuthorityProxyFunctionInformationGroup.DELETE";

        public const string List                                    = "CiscoCertificationAuthorityProxyFunctionInformationGroup.LIST";

        public const string Select                                  = "CiscoCertificationAuthorityProxyFunctionInformationGroup.SELECT";

		/// <summary>
		/// Each property returns its constant. Changing a constant's text therefore also changes
		/// what callers of the property receive.
		/// </summary>
		public string DeleteKey 
		{  
			get
			{  
				return (CiscoCertificationAuthorityProxyFunctionInformationGroup.Delete);
            }
		}  

		public string InsertBeginKey 
		{  
			get
			{  
				return (CiscoCertificationAuthorityProxyFunctionInformationGroup.InsertBegin);
            }
		}  

		public string InsertKey 
		{  
			get
			{  
				return (CiscoCertificationAuthorityProxyFunctionInformationGroup.Insert);
            }
		}  

		public string ListKey 
		{  
			get
			{  
				return (CiscoCertificationAuthorityProxyFunctionInformationGroup.List);
            }
		}  

		public string SelectKey 
		{  
			get
			{  
				return (CiscoCertificationAuthorityProxyFunctionInformationGroup.Select);
            }
		}  

		public string UpdateKey 
		{  
			get
			{  
				return (CiscoCertificationAuthorityProxyFunctionInformationGroup.Update);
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
				// The method called here has an empty body, so any difference the flag makes comes
				// from AddBasic alone.
				AddSubActions(hstActions);
            }  
			return hstActions;
		}

		/// <summary>
		/// Adds nothing to the table. Sibling classes such as CiscoSync and CiscoPhone register
		/// their extra keys in the method of the same name.
		/// </summary>
		private void AddSubActions(Hashtable hstActions)
		{
		}
	}
} 
