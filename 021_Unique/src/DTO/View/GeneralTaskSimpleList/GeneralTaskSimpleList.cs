/*
 * Gives code two ways to name the GeneralTaskSimpleList view and its 30 columns: compile-time
 * constants in SchemaDef, and methods in SchemaName that return the same text and can put the view
 * name in front of it. The two classes hold separate copies of every string, and neither reads the
 * other, so a renamed or added column has to be changed in both places to keep them matching.
 * Neither class keeps any state. Nothing here touches a database; the strings are only handed back
 * to whatever code builds the query or mapping.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

// C#
/*
 * Name: GeneralTaskSimpleList
 */
namespace Unique.DTO.View.GeneralTaskSimpleList
{
	#region Schema Definition

	/// <summary>
	/// These are const fields, so C# copies their values into every assembly that reads them at
	/// compile time. Changing one here reaches other assemblies only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		#region Table or view

		/// <summary>
		/// This is the same text that SchemaName.TableOrViewName() returns and that SchemaName puts
		/// in front of qualified column names.
		/// </summary>
		public const string TableOrViewName = "GeneralTaskSimpleList";

		#endregion Table or view


		#region Fields

		/// <summary>
		/// Each Fd constant holds the exact column text. The constant's name is the column with its
		/// underscores removed, so General_Task_Type becomes FdGeneralTaskType. Columns already
		/// written without underscores, such as SiteGUID, keep their form.
		/// </summary>
		public const string FdGeneralTaskType = "General_Task_Type";
		public const string FdGeneralTaskStatus = "General_Task_Status";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdOrganizationPath = "Organization_Path";
		public const string FdSite = "Site";
		public const string FdSubscriberFirstName = "Subscriber_First_Name";
		public const string FdSubscriberLastName = "Subscriber_Last_Name";
		public const string FdSubscriberEmailAddress = "Subscriber_Email_Address";
		/// <summary>
		/// GUID, SiteGUID, TaskTypeGUID, TaskStatusGUID, OrganizationGUID and SubscriberGUID have
		/// no underscore before GUID. Their column text therefore cannot be derived from the
		/// underscore pattern of the other names.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdTaskName = "Task_Name";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdTaskSubject = "Task_Subject";
		public const string FdPriorityNumber = "Priority_Number";
		public const string FdOpenDate = "Open_Date";
		public const string FdDueDate = "Due_Date";
		public const string FdCloseDate = "Close_Date";
		public const string FdTaskTypeGUID = "TaskTypeGUID";
		public const string FdTaskStatusGUID = "TaskStatusGUID";
		public const string FdEstimatedHoursToComplete = "Estimated_Hours_To_Complete";
		public const string FdEstimatedDaysToComplete = "Estimated_Days_To_Complete";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		/// <summary>
		/// The five Misc columns differ only in their trailing digit, 1 to 5.
		/// </summary>
		public const string FdGeneralTaskMisc1 = "General_Task_Misc_1";
		public const string FdGeneralTaskMisc2 = "General_Task_Misc_2";
		public const string FdGeneralTaskMisc3 = "General_Task_Misc_3";
		public const string FdGeneralTaskMisc4 = "General_Task_Misc_4";
		public const string FdGeneralTaskMisc5 = "General_Task_Misc_5";
		public const string FdTaskDescription = "Task_Description";
		public const string FdVendorAwardDate = "Vendor_Award_Date";
		public const string FdDeliveryDate = "Delivery_Date";

		#endregion Fields
	}

	#endregion Schema Definition


	#region Schema Names

	/// <summary>
	/// These are methods rather than constants, so the class must be instantiated. It has no
	/// fields, so every instance returns the same strings and one instance can be shared.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name with no prefix; it is the same text the Fn methods below put
		/// in front of qualified column names.
		/// </summary>
		public string TableOrViewName()
		{
			return "GeneralTaskSimpleList";
		}
		/// <summary>
		/// Every Fn method has this shape. With the default false it returns the bare column; with
		/// true it adds the view name and a dot in front, so FnGeneralTaskType(true) gives
		/// "GeneralTaskSimpleList.General_Task_Type". No brackets or quotes are added around either
		/// part.
		/// </summary>
		public string FnGeneralTaskType(bool includeTableName = false)
		{
			string f = "General_Task_Type";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnGeneralTaskStatus(bool includeTableName = false)
		{
			string f = "General_Task_Status";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnOrganizationName(bool includeTableName = false)
		{
			string f = "Organization_Name";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnOrganizationPath(bool includeTableName = false)
		{
			string f = "Organization_Path";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnSite(bool includeTableName = false)
		{
			string f = "Site";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnSubscriberFirstName(bool includeTableName = false)
		{
			string f = "Subscriber_First_Name";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnSubscriberLastName(bool includeTableName = false)
		{
			string f = "Subscriber_Last_Name";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnSubscriberEmailAddress(bool includeTableName = false)
		{
			string f = "Subscriber_Email_Address";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		/// <summary>
		/// FnGUID(true) returns "GeneralTaskSimpleList.GUID". Qualifying matters for a name this
		/// generic: in a join with another table or view that also has a GUID column, the bare name
		/// would be ambiguous.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string f = "GUID";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnTaskName(bool includeTableName = false)
		{
			string f = "Task_Name";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string f = "SiteGUID";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnTaskSubject(bool includeTableName = false)
		{
			string f = "Task_Subject";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnPriorityNumber(bool includeTableName = false)
		{
			string f = "Priority_Number";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		/// <summary>
		/// The date columns (Open_Date, Due_Date, Close_Date, and later Vendor_Award_Date and
		/// Delivery_Date) only return names here; nothing in this class knows their SQL types.
		/// </summary>
		public string FnOpenDate(bool includeTableName = false)
		{
			string f = "Open_Date";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnDueDate(bool includeTableName = false)
		{
			string f = "Due_Date";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnCloseDate(bool includeTableName = false)
		{
			string f = "Close_Date";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnTaskTypeGUID(bool includeTableName = false)
		{
			string f = "TaskTypeGUID";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnTaskStatusGUID(bool includeTableName = false)
		{
			string f = "TaskStatusGUID";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnEstimatedHoursToComplete(bool includeTableName = false)
		{
			string f = "Estimated_Hours_To_Complete";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnEstimatedDaysToComplete(bool includeTableName = false)
		{
			string f = "Estimated_Days_To_Complete";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string f = "OrganizationGUID";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string f = "SubscriberGUID";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		/// <summary>
		/// The Misc getters repeat the pattern for each numbered column; FnGeneralTaskMisc3(true)
		/// yields "GeneralTaskSimpleList.General_Task_Misc_3".
		/// </summary>
		public string FnGeneralTaskMisc1(bool includeTableName = false)
		{
			string f = "General_Task_Misc_1";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnGeneralTaskMisc2(bool includeTableName = false)
		{
			string f = "General_Task_Misc_2";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnGeneralTaskMisc3(bool includeTableName = false)
		{
			string f = "General_Task_Misc_3";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnGeneralTaskMisc4(bool includeTableName = false)
		{
			string f = "General_Task_Misc_4";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnGeneralTaskMisc5(bool includeTableName = false)
		{
			string f = "General_Task_Misc_5";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnTaskDescription(bool includeTableName = false)
		{
			string f = "Task_Description";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		public string FnVendorAwardDate(bool includeTableName = false)
		{
			string f = "Vendor_Award_Date";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
		/// <summary>
		/// This literal must stay equal to SchemaDef.FdDeliveryDate, since no code checks the two
		/// copies against each other.
		/// </summary>
		public string FnDeliveryDate(bool includeTableName = false)
		{
			string f = "Delivery_Date";
			if (includeTableName)
			{
				f = "GeneralTaskSimpleList." + f;
			}
			return f;
		}
	}

	#endregion Schema Names
}
