// Warning! This file is auto-generated from a code generator, local changes risk being overwritten
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkOrderLastUserActivity
{
 	/// <summary>

	/// Name: 'Work Order Last User Activity'.

	/// Database Schema: [WorkOrderLastUserActivity]

	/// CREATE VIEW [dbo].[WorkOrderLastUserActivity] WITH SCHEMABINDING AS SELECT [dbo].[WorkOrderActivity].[GUID] AS [GUID], [dbo].[WorkOrderActivity].[OrderGUID] AS [OrderGUID], [dbo].[WorkflowActivityTransitionLog].[UserGUID] AS [UserGUID], [dbo].[WorkflowActivityTransitionLog].[Transit_Date] AS [Last_Activity_Date] FROM [dbo].[WorkOrderActivity] INNER JOIN [dbo].[WorkflowActivityTransitionLog] ON ([dbo].[WorkflowActivityTransitionLog].[ActivityInstanceGUID] = [dbo].[WorkOrderActivity].[GUID])

	/// GUID: bd7aafb3-e549-4214-9ade-47218a9ff083

	/// Date of Creation: 8/7/2016 5:42:52 AM

	/// Description: View to provide the latest user that has modified the WorkOrder and the date in which was performed.

	/// Based-On: ('')

	/// Template Type: DTO-Core

	/// Template Filename: DTO-Core.tt

	////// Description: Attributes

	/// </summary>

	public class SchemaName

	{

		/// <summary>
		/// Instance method, so callers need a SchemaName object. The returned name must stay equal
		/// to the TableName attribute on DTOBasic.
		/// </summary>
		public string TableOrViewName()

		{

			return @"WorkOrderLastUserActivity";

		}

		/// <summary>
		/// Passing true prefixes the view name, e.g. "WorkOrderLastUserActivity.GUID". Use that
		/// form when a joined query has another GUID column. Names come back without brackets.
		/// </summary>
		public string FnGUID(bool includeTableName = false)

		{

			string str = @"GUID";

			if (includeTableName)

			{

				str = @"WorkOrderLastUserActivity.GUID";

			}

			return str;

		}

		public string FnOrderGUID(bool includeTableName = false)

		{

			string str = @"OrderGUID";

			if (includeTableName)

			{

				str = @"WorkOrderLastUserActivity.OrderGUID";

			}

			return str;

		}

		/// <summary>
		/// The view joins the transition log without grouping, so it returns one row per log entry.
		/// An activity with three transitions gives three rows that share the same GUID.
		/// </summary>
		public string FnUserGUID(bool includeTableName = false)

		{

			string str = @"UserGUID";

			if (includeTableName)

			{

				str = @"WorkOrderLastUserActivity.UserGUID";

			}

			return str;

		}

		/// <summary>
		/// Last_Activity_Date is the log entry's Transit_Date, not the activity's creation time.
		/// </summary>
		public string FnLastActivityDate(bool includeTableName = false)

		{

			string str = @"Last_Activity_Date";

			if (includeTableName)

			{

				str = @"WorkOrderLastUserActivity.Last_Activity_Date";

			}

			return str;

		}

	}

	

	/// <summary>

	/// DTO class mapped to view [WorkOrderLastUserActivity]

	/// </summary>

    [Serializable]

	[TableOrViewAttribute("WorkOrderLastUserActivity")]

    [TableName("WorkOrderLastUserActivity")]

    [ExplicitColumns]

    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,  Unique.CoreBase.DTO.GUIDField 

	{ 

        /// <summary>

        /// Schema Name: [GUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("GUID")]

        [Unique.Lib.NPoco.Column("GUID")]

        public Guid GUID { get; set; }

        /// <summary>

        /// Schema Name: [OrderGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("OrderGUID")]

        [Unique.Lib.NPoco.Column("OrderGUID")]

        public Guid OrderGUID { get; set; }

        /// <summary>

        /// Schema Name: [UserGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]

        [Unique.Lib.NPoco.Column("UserGUID")]

        public Guid? UserGUID { get; set; }

        /// <summary>

        /// Schema Name: [Last_Activity_Date]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Last_Activity_Date")]

        [Unique.Lib.NPoco.Column("Last_Activity_Date")]

        public DateTime? LastActivityDate { get; set; }

        /// <summary>

        /// Make a copy of the DTO

        /// </summary>

        /// <returns>An alias to the copy object</returns>

        public DTOBasic Copy()

	    {

		    // Shallow copy. Every property here is a Guid or a nullable value type, so the copy
		    // shares no state with the source.
		    return (DTOBasic)this.MemberwiseClone();

	    }

	}

	/// <summary>
	/// Empty subclass. All query behaviour comes from CommonQuery, typed to this view's DTOBasic.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>

	{

	}

}
