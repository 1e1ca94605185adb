/*
 * Describes the action keys for AD user records. Only a list key is offered, and GetAllActions
 * hands the instance to AddBasic so that the table is built from these key properties.
 */
using System.Collections;
using Unique.Utilities;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
	public class ADUser : IActionClass, IActionBasic
	{
		#region Constants
		public const string ClassName = "ADUser";
		/// <summary>
		/// Composes to "ADUser.LIST". ListKey returns it, while every other key property returns
		/// null.
		/// </summary>
		public const string list = ClassName + "." + "LIST";  
		#endregion
		#region IActionClass Members

		public string ActionGroupName
		{
			get
			{
				return StringManip.FormatVariableNameForDisplay(this.GetType().Name);
			}
		}

		public string DeleteKey
		{
			get 
			{
				return null;
			}
		}

		public System.Collections.Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			// The includeSubActions flag is only passed on; this class registers no extra actions
			// of its own.
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

			return hstActions;
		}

		public string InsertBeginKey
		{
			get 
			{
				return null;
			}
		}

		public string InsertKey
		{
			get 
			{
				return null;
			}
		}

		public string ListKey
		{
			get 
			{
				return list;
			}
		}

		public string SelectKey
		{
			get 
			{
				return null;
			}
		}

		public string UpdateKey
		{
			get 
			{
				return null;
			}
		}

		#endregion
	}
}
